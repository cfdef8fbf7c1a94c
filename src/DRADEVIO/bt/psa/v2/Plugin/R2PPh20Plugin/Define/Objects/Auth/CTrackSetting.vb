Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Define.Objects.Defines.Parameter

Namespace Global.DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Define.Objects.Auth
    ''' <summary>
    ''' The model's definitions of a track's print limits.
    ''' </summary>
    Public Class CTrackSetting
        Public Property TotalPrint As New CPrintDefine
        Public Property ColorPrint As New CPrintDefine
        Public Property BwPrint As New CPrintDefine
    End Class

    ''' <summary>
    ''' The model's definitions of a user's print limits, defined as a track's are.
    ''' </summary>
    Public Class CAuthUserSetting
        Inherits CTrackSetting
    End Class

    Public Class CPrintDefine
        Public Property Limit As New CDefineItem
    End Class
End Namespace
