' Stand-in for the host program's Library: an item of a combo box list.
Namespace DRADEVIO.bt.psa.v2.Library.Combo
    ''' <summary>Shows Text in a ComboBox and gives back Value.</summary>
    Public Class CComboBoxListItem
        Public ReadOnly Property Value As String
        Public ReadOnly Property Text As String

        Public Sub New(ByVal strValue As String, ByVal strText As String)
            Value = strValue
            Text = strText
        End Sub

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class
End Namespace
