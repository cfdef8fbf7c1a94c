Namespace Global.DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Define.Objects.Defines.Parameter
    ''' <summary>
    ''' The model's definition of one setting item: its maximum and its maximum length, as text.
    ''' </summary>
    Public Class CDefineItem
        Public Property Max As String = ""
        Public Property MaxLength As String = ""
    End Class
End Namespace
