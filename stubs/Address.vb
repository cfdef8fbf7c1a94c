' Stand-in for the host program's DataObject library: the program keys of a device's address book.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace DRADEVIO.bt.psa.v2.DataObject.Device.Address
    Public Class CProgramKey
        ''' <summary>The key's own number.</summary>
        Public Property AbbrNo As String = ""
        Public Property Name As String = ""
        Public Property EditFlag As CEnumDefine.EEditFlag
        Public Property IsEntry As Boolean
        Public Property IsExist As Boolean
        Public Property IsEnableCommunicationSetting As Boolean
        Public Property IsEnableScanSetting As Boolean
        Public Property SendConfiguration As New CSendConfiguration
        Public Property ScanConfiguration As New CScanConfiguration

        Public Function WhatIsMySendMode() As CEnumDefine.SendModeType
            Return CEnumDefine.Parse(Of CEnumDefine.SendModeType)(SendConfiguration.AddressInfo.SendMode)
        End Function

        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            Return CEnumDefine.Parse(Of CEnumDefine.SendGroupType)(SendConfiguration.SendGroup)
        End Function

        ''' <summary>Back to a new key's settings; the number too when blnClearNumber. The flags stay.</summary>
        Public Sub SetDefault(ByVal blnClearNumber As Boolean)
            If blnClearNumber Then AbbrNo = ""
            Name = ""
            IsEnableCommunicationSetting = False
            IsEnableScanSetting = False
            SendConfiguration = New CSendConfiguration
            ScanConfiguration = New CScanConfiguration
        End Sub
    End Class

    Public Class CProgramKeyCollection
        Inherits System.Collections.ObjectModel.Collection(Of CProgramKey)

        Public Function IsEdited() As Boolean
            Return Me.Any(Function(k) k.EditFlag = CEnumDefine.EEditFlag.Add OrElse k.EditFlag = CEnumDefine.EEditFlag.Edit _
                              OrElse k.EditFlag = CEnumDefine.EEditFlag.Edited OrElse k.EditFlag = CEnumDefine.EEditFlag.ImportEdit)
        End Function

        Public Function IsError() As Boolean
            Return Me.Any(Function(k) k.EditFlag = CEnumDefine.EEditFlag.Invalid OrElse k.EditFlag = CEnumDefine.EEditFlag.ImportInvalid)
        End Function
    End Class

    Public Class CSendConfiguration
        ''' <summary>"Scan", "Fax", ...</summary>
        Public Property SendGroup As String = ""
        Public Property AddressInfo As New CAddressInfo
    End Class

    Public Class CAddressInfo
        ''' <summary>"Email", "Box", "Abbr", ...</summary>
        Public Property SendMode As String = ""
        Public Property AbbrNo As String = ""
        Public Property GroupAbbrNo As String = ""
        Public Property BoxID As String = ""
        Public Property BoxNo As String = ""
        Public Property FtpServerMode As New CFtpServerMode
    End Class

    Public Class CFtpServerMode
        Public Property PortNo As String = ""
    End Class

    Public Class CScanConfiguration
        Public Property FileFormat As String = ""
        Public Property Resolution As New CTypeValue
        Public Property OriginalImage As New CTypeValue
        Public Property OriginalSize As New COriginalSize
        Public Property Zoom As New CZoom

        Public Function Copy() As CScanConfiguration
            Dim result As New CScanConfiguration
            result.FileFormat = FileFormat
            result.Resolution.Type = Resolution.Type
            result.OriginalImage.Type = OriginalImage.Type
            result.OriginalSize.Dimension.X = OriginalSize.Dimension.X
            result.OriginalSize.Dimension.Y = OriginalSize.Dimension.Y
            result.Zoom.XYZoom.X = Zoom.XYZoom.X
            result.Zoom.XYZoom.Y = Zoom.XYZoom.Y
            Return result
        End Function
    End Class

    Public Class CTypeValue
        Public Property Type As String = ""
    End Class

    Public Class CXY
        Public Property X As String = ""
        Public Property Y As String = ""
    End Class

    Public Class COriginalSize
        Public Property Dimension As New CXY
    End Class

    Public Class CZoom
        Public Property XYZoom As New CXY
    End Class
End Namespace
