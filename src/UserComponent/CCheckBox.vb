Namespace UserComponent
    ''' <summary>
    ''' The plug-in's look of a check box.
    ''' </summary>
    Public Class CCheckBox
        ''' <summary>A text too long for the box ends in an ellipsis, and its tooltip shows it whole.</summary>
        Public Shared Sub InitControl(ByVal objCheckBox As CheckBox, ByRef objToolTip As ToolTip)
            objCheckBox.AutoEllipsis = True
            objToolTip.SetToolTip(objCheckBox, objCheckBox.Text)
        End Sub
    End Class
End Namespace
