' Stand-in for the host program's DataObject library: user and track (department) authentication data.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
    Public Class CTrackInfo
        Public Property IsEntry As Boolean
        Public Property EditFlag As CEnumDefine.EEditFlag
        Public Property IsExecuteCounterClear As Boolean
        Public Property TrackSetting As New CTrackSetting
        Public Property TrackCounter As New CTrackCounter
    End Class

    Public Class CUserInfo
        Public Property IsEntry As Boolean
        Public Property EditFlag As CEnumDefine.EEditFlag
        Public Property IsExecuteCounterClear As Boolean
        Public Property AuthUserSetting As New CAuthUserSetting
        Public Property AuthCounter As New CAuthCounter
    End Class
End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
    Public Class CTrackSetting
        Public Property TotalPrint As New CPrint
        Public Property ColorPrint As New CPrint
        Public Property BwPrint As New CPrint
    End Class

    ''' <summary>A user's setting: the print limits of a track, and what the user may do.</summary>
    Public Class CAuthUserSetting
        Inherits CTrackSetting
        Public Property FunctionLimit As New CFunctionLimit
        Public Property ColorSend As New CColorSend

        Public Function Copy() As CAuthUserSetting
            Dim result As New CAuthUserSetting
            result.TotalPrint = TotalPrint.Copy()
            result.ColorPrint = ColorPrint.Copy()
            result.BwPrint = BwPrint.Copy()
            result.FunctionLimit = FunctionLimit.Copy()
            result.ColorSend = ColorSend.Copy()
            Return result
        End Function
    End Class

    Public Class CPrint
        Public Property IsPrint As Boolean
        Public Property IsLimitOn As Boolean
        Public Property Limit As String = ""

        ''' <summary>The number in Limit, 0 when it holds none.</summary>
        Public ReadOnly Property LimitValue As Integer
            Get
                Dim result As Integer
                Integer.TryParse(Limit, result)
                Return result
            End Get
        End Property

        Public Function Copy() As CPrint
            Return CType(MemberwiseClone(), CPrint)
        End Function
    End Class

    Public Class CFunctionLimit
        Public Property IsEnableCopy As Boolean
        Public Property IsEnableScan As Boolean
        Public Property IsEnableFaxSend As Boolean
        Public Property IsEnableBox As Boolean
        Public Property IsEnablePrint As Boolean
        Public Property IsEnablePrintSend As Boolean

        Public Function Copy() As CFunctionLimit
            Return CType(MemberwiseClone(), CFunctionLimit)
        End Function
    End Class

    Public Class CColorSend
        Public Property IsSend As Boolean

        Public Function Copy() As CColorSend
            Return CType(MemberwiseClone(), CColorSend)
        End Function
    End Class

    Public Class CTrackCounter
        Public Property TotalCounter As Integer
        Public Property ColorCounter As Integer
        Public Property BwCounter As Integer
    End Class

    Public Class CAuthCounter
        Inherits CTrackCounter
    End Class
End Namespace
