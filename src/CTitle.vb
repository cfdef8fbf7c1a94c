''' <summary>
''' Titles of setting items, as their labels show them.
''' </summary>
Public Class CTitle
    ''' <summary>
    ''' The item's name in a title label's text, without its access key and closing colon:
    ''' "Port(&amp;P):" gives "Port".
    ''' </summary>
    Public Shared Function GetItemName(ByVal strTitle As String) As String
        Dim strName As String = System.Text.RegularExpressions.Regex.Replace(strTitle, "\(&.\)", "")
        Return strName.Replace("&", "").TrimEnd(":"c, "："c, " "c)
    End Function
End Class
