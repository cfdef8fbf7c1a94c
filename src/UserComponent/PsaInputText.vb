Namespace UserComponent
    ''' <summary>
    ''' The plug-in's text box for one setting item.
    ''' </summary>
    Public Class PsaInputText
        Inherits TextBox

        Public Enum ControlType
            Text
            Number
            Password
        End Enum

        Private myControlType As ControlType

        ''' <summary>The text of the box's tooltip: the item's name.</summary>
        Public Property SupplementText As String = ""

        ''' <summary>
        ''' Applies the item's definition (its maximum length) and the control type: a Number box
        ''' takes digits only, a Password box hides what is typed.
        ''' </summary>
        Public Sub InitControl(ByVal objDefineItem As Define.Objects.Defines.Parameter.CDefineItem, ByVal enmControlType As ControlType, _
                               ByVal objTitleLabel As Label, ByRef objLabelNecessary As Label, ByRef objToolTip As ToolTip)
            If IsNumeric(objDefineItem.MaxLength) Then
                Me.MaxLength = CInt(objDefineItem.MaxLength)
            End If
            myControlType = enmControlType
            If enmControlType = ControlType.Password Then
                Me.PasswordChar = "*"c
            End If
            Me.SupplementText = CTitle.GetItemName(objTitleLabel.Text)
            objToolTip.SetToolTip(Me, Me.SupplementText)
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If myControlType = ControlType.Number AndAlso Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
            MyBase.OnKeyPress(e)
        End Sub
    End Class
End Namespace
