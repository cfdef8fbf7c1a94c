Namespace Setting.Authentication.Parameter

''' <summary>
''' 複数選択テキストボックス用: Equals stays True while every entry compared had the same text.
''' </summary>
Public Class CTextBox

    Public Property [Equals]() As Boolean = True

End Class

End Namespace
