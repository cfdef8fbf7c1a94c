Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.GUI
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.GUI.MdiChild.AuthSetting.UserControl
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.GUI.Setting.Authentication.UserControl
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminInfo.Status
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports Fn = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction
Imports Dev = DRADEVIO.bt.psa.v2.DataObject
Imports Defines = DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Define.Objects.Auth

''' <summary>
''' Does the host's part: builds a device, its management info and a CParameterInfo, opens the
''' device information view as an MDI child, and one window with the four setting panels.
''' </summary>
Module Program
    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the UI thread, for instance for the
    ''' clipboard and common dialogs.
    ''' </summary>
    <STAThread>
    Sub Main()
        Application.EnableVisualStyles()

        ' With Email and Ftp as its send modes, IsSupportEmail gives True, IsSupportFtp gives True
        ' only for the send group "Scan", and IsSupportSmb and IsSupportFax give False.
        Dim objDevice As New Dev.CDevice With {.FoolsCap = "Fls1", .MarketArea = "USA"}
        objDevice.SendModes.AddRange({CEnumDefine.SendModeType.Email, CEnumDefine.SendModeType.Ftp})
        With objDevice.AdminDeviceInfo.StatusInfo
            .PrinterStatus.StatusByEnum = CPrinterStatus.EDevicePrinterStatus.ReadyForPrint
            .ScannerStatus.StatusByEnum = CScannerStatus.EDeviceScannerStatus.Busy
            .SystemStatus.AdminMode = "True"
            .PowerStatus.Sleep = "True"
        End With
        Dim objInfo As New CDeviceManagementInfo With {.RegisterName = "Office MFP", .GroupName = "Floor 2", .ModelName = "Model 20", .HostAddress = "localhost"}
        objInfo.LoadConfigList.Add(New CLoadConfig With {.FunctionKind = Fn.Address, .DoLoad = True, .LastAccessDate = DateTime.Now})
        objInfo.LoadConfigList.Add(New CLoadConfig With {.FunctionKind = Fn.Auth, .DoLoad = True})
        ' IsIfaxModel stays False, so IsSupportIfax gives False and IsSupportBox True; this one
        ' object goes to the view and to every panel.
        Dim objParameterInfo As New CParameterInfo With {.IsBoxModel = True}

        ' IsMdiContainer must be True before a child names this form as its MdiParent, or Windows
        ' Forms throws.
        Dim frmMain As New Form With {.Text = "Device management", .IsMdiContainer = True, .Size = New Size(760, 560)}
        Dim frmView As New MdiChild.DeviceInfo.MfpDeviceInfo(objInfo, objDevice, objParameterInfo) With {.MdiParent = frmMain, .Text = objInfo.RegisterName}
        frmView.Show()
        ' Built in Shown, once frmMain is on screen, so that Right and Top give its real place and
        ' the panel window opens just right of it.
        AddHandler frmMain.Shown, Sub()
                                      Dim frmPanels = PanelWindow(objParameterInfo)
                                      frmPanels.Location = New Point(frmMain.Right, frmMain.Top)
                                      ' Owned by frmMain, the panel window stays above it and
                                      ' closes with it.
                                      frmPanels.Show(frmMain)
                                  End Sub
        Application.Run(frmMain)
    End Sub

    Private Function PanelWindow(ByVal objParameterInfo As CParameterInfo) As Form
        Dim objToolTip As New ToolTip
        Dim objUserSetting As New CAuthUserSetting
        objUserSetting.ColorPrint.IsPrint = True
        objUserSetting.FunctionLimit.IsEnableCopy = True
        objUserSetting.TotalPrint.IsLimitOn = True
        objUserSetting.TotalPrint.Limit = "500"

        Dim ctlPublicUser As New UCtlPublicUser With {.TitleText = "Allow the public user"}
        ctlPublicUser.InitControl(objToolTip, objParameterInfo)
        ctlPublicUser.SetData(True, objUserSetting, True)

        Dim ctlText As New UCtlText With {.TitleText = "Port(&P):"}
        ' Five characters are just enough for 65535, the Max; PsaInputText's Number type drops any
        ' key that is neither a digit nor a control key.
        ctlText.InitControl(New CDefineItem With {.Max = "65535", .MaxLength = "5"}, UserComponent.PsaInputText.ControlType.Number, Nothing, objToolTip, objParameterInfo)
        ctlText.SetData("9100", True)

        Dim ctlBindDirection As New UCtlDetailBindDirection
        ctlBindDirection.InitControl(objToolTip, objParameterInfo)
        ' For SGT_FTP, GetBindDirectionName names "Left" by the rdoLeftRight_Acs resource rather
        ' than rdoLeft_Acs.
        ctlBindDirection.SetData(False, "Left", CEnumDefine.SendGroupType.SGT_FTP)

        ' These definitions start with blank Max and MaxLength; each of the three print limits
        ' gets a maximum of 99999 and five characters.
        Dim objDefinition As New Defines.CAuthUserSetting
        ' Each loop item is the CPrintDefine object itself, so setting its Limit changes the
        ' definition held by objDefinition.
        For Each objItem In {objDefinition.TotalPrint, objDefinition.ColorPrint, objDefinition.BwPrint}
            objItem.Limit = New CDefineItem With {.Max = "99999", .MaxLength = "5"}
        Next
        Dim ctlLimit As New UCtlLimitSettingAll
        ctlLimit.InitControl(objDefinition, objToolTip)
        ctlLimit.SetData(objUserSetting, New CAuthCounter With {.TotalCounter = 123}, False, objUserSetting.Copy(), New Setting.Authentication.Parameter.CLimitSetting)

        Dim pnlPanels As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoScroll = True}
        pnlPanels.Controls.AddRange({ctlPublicUser, ctlText, ctlBindDirection, ctlLimit})
        ' Manual is needed for the Location set in the Shown handler to be kept.
        Dim frmPanels As New Form With {.Text = "Setting panels", .Size = New Size(640, 700), .StartPosition = FormStartPosition.Manual}
        frmPanels.Controls.Add(pnlPanels)
        Return frmPanels
    End Function
End Module
