' Stand-in for the host program's DataObject library: the device and its reported status.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminInfo
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminInfo.Status

Namespace DRADEVIO.bt.psa.v2.DataObject
    Public Class CDevice
        ''' <summary>As the device reports them, e.g. "Fls3" and "Japan".</summary>
        Public Property FoolsCap As String = ""
        Public Property MarketArea As String = ""
        ''' <summary>The transports the device can send by.</summary>
        Public Property SendModes As New List(Of CEnumDefine.SendModeType)
        Public Property AdminDeviceInfo As New CAdminDeviceInfo

        Public Function WhatIsMyFoolsCap() As CEnumDefine.FoolsCapType
            Return CEnumDefine.Parse(Of CEnumDefine.FoolsCapType)(FoolsCap)
        End Function

        Public Function WhatIsMyMarketArea() As CEnumDefine.MarketAreaType
            Return CEnumDefine.Parse(Of CEnumDefine.MarketAreaType)(MarketArea)
        End Function
    End Class
End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObject.Device.AdminInfo
    Public Class CAdminDeviceInfo
        Public Property StatusInfo As New CStatusInfo
    End Class
End Namespace

Namespace DRADEVIO.bt.psa.v2.DataObject.Device.AdminInfo.Status
    Public Class CStatusInfo
        Public Property PrinterStatus As New CPrinterStatus
        Public Property ScannerStatus As New CScannerStatus
        Public Property SystemStatus As New CSystemStatus
        Public Property PowerStatus As New CPowerStatus
    End Class

    Public Class CPrinterStatus
        Public Enum EDevicePrinterStatus
            UnKnown
            ToneError
            Busy
            [Error]
            NoResponse
            Other
            ReadyForPrint
            Ready
        End Enum

        Public Property StatusByEnum As EDevicePrinterStatus

        Public Function GetStatusDisplayString() As String
            Return StatusByEnum.ToString()
        End Function
    End Class

    Public Class CScannerStatus
        Public Enum EDeviceScannerStatus
            Ready
            Busy
            NoResponse
            [Error]
            Other
            PaperJam
            Warning
            OutOfPaper
        End Enum

        Public Property StatusByEnum As EDeviceScannerStatus

        Public Function GetStatusDisplayString() As String
            Return StatusByEnum.ToString()
        End Function
    End Class

    ''' <summary>Each flag is the device's text, "True" or "False".</summary>
    Public Class CSystemStatus
        Public Property ServiceMode As String = ""
        Public Property AdminMode As String = ""
        Public Property DeviceLock As String = ""
        Public Property TwainLock As String = ""
        Public Property ProgramUpdate As String = ""
        Public Property Interrupt As String = ""
    End Class

    Public Class CPowerStatus
        Public Property SubPower As String = ""
        Public Property Sleep As String = ""
        Public Property LowPower As String = ""
    End Class
End Namespace
