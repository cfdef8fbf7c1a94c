Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Library

''' <summary>
''' What the plug-in knows of the model it manages, and the texts and list columns its views share.
''' </summary>
Public Class CParameterInfo
    ''' <summary>The model's parameters: it sends by Internet fax, it has boxes.</summary>
    Public Property IsIfaxModel As Boolean
    Public Property IsBoxModel As Boolean

    Public Function IsSupportEmail(ByVal objDevice As DataObject.CDevice) As Boolean
        Return objDevice.SendModes.Contains(CEnumDefine.SendModeType.Email)
    End Function

    ''' <summary>Ftp and Smb are scan transports, Fax a fax one: each needs its send group.</summary>
    Public Function IsSupportFtp(ByVal objDevice As DataObject.CDevice, ByVal strSendGroup As String) As Boolean
        Return strSendGroup = "Scan" AndAlso objDevice.SendModes.Contains(CEnumDefine.SendModeType.Ftp)
    End Function

    Public Function IsSupportSmb(ByVal objDevice As DataObject.CDevice, ByVal strSendGroup As String) As Boolean
        Return strSendGroup = "Scan" AndAlso objDevice.SendModes.Contains(CEnumDefine.SendModeType.Smb)
    End Function

    Public Function IsSupportFax(ByVal objDevice As DataObject.CDevice, ByVal strSendGroup As String) As Boolean
        Return strSendGroup = "Fax" AndAlso objDevice.SendModes.Contains(CEnumDefine.SendModeType.Fax)
    End Function

    Public Function IsSupportIfax() As Boolean
        Return IsIfaxModel
    End Function

    Public Function IsSupportBox() As Boolean
        Return IsBoxModel
    End Function

    Public ReadOnly Property DeviceBasicInfoColumn As CListView.CListColumnCollection
        Get
            Return CreateItemValueColumns()
        End Get
    End Property

    Public ReadOnly Property DeviceLastAccessInfoColumn As CListView.CListColumnCollection
        Get
            Return CreateItemValueColumns()
        End Get
    End Property

    Public ReadOnly Property DeviceStatusInfoColumn As CListView.CListColumnCollection
        Get
            Return CreateItemValueColumns()
        End Get
    End Property

    ''' <summary>The two columns of the device information lists: the item and its value.</summary>
    Private Function CreateItemValueColumns() As CListView.CListColumnCollection
        Dim result As New CListView.CListColumnCollection
        result.Add(New CListView.CListColumn(0, CResource.GetResource("ListColumn_Item", "", ""), 200, HorizontalAlignment.Left, True))
        result.Add(New CListView.CListColumn(1, CResource.GetResource("ListColumn_Value", "", ""), 270, HorizontalAlignment.Left, True))
        Return result
    End Function

    Public Function GetNoSettingMessage() As String
        Return CResource.GetResource("Message_NoSetting", "", "")
    End Function

    ''' <summary>
    ''' The name of the binding direction "Top" or "Left" for the send group: top-bottom and
    ''' left-right for FTP, top and left otherwise. Another direction is given back as it is.
    ''' </summary>
    Public Function GetBindDirectionName(ByVal strDirection As String, ByVal enmSendGroupType As CEnumDefine.SendGroupType) As String
        Dim strResourceID As String = "GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlBindDirection.pnlSetting."
        Dim blnFtp As Boolean = (enmSendGroupType = CEnumDefine.SendGroupType.SGT_FTP)
        Select Case strDirection
            Case "Top"
                Return CResource.GetResource(strResourceID & If(blnFtp, "rdoTopBottom_Acs", "rdoTop_Acs"), "", "")
            Case "Left"
                Return CResource.GetResource(strResourceID & If(blnFtp, "rdoLeftRight_Acs", "rdoLeft_Acs"), "", "")
            Case Else
                Return strDirection
        End Select
    End Function
End Class
