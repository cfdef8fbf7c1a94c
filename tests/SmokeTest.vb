Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.GUI
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports Dev = DRADEVIO.bt.psa.v2.DataObject

Public Class SmokeTest
    <Test> Public Sub ViewLoads()
        Dim info As New CDeviceManagementInfo With {.RegisterName = "R", .GroupName = "G", .ModelName = "M", .HostAddress = "127.0.0.1"}
        info.LoadConfigList.Add(New CLoadConfig With {.FunctionKind = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address, .DoLoad = True})
        Dim v As New MdiChild.DeviceInfo.MfpDeviceInfo(info, New Dev.CDevice(), New CParameterInfo())
        v.Show()
        Dim l = v.lstDeviceBasicInfo
        Assert.AreEqual(4, l.Items.Count)
        Assert.AreEqual("Registered name", l.Items(0).Text)
        Dim img = v.imgStatus
        Assert.AreEqual(3, img.Images.Count)
        Dim p As New MdiChild.AuthSetting.UserControl.UCtlPublicUser()
        Dim t As New MdiChild.AuthSetting.UserControl.UCtlText()
        Dim b As New Setting.Address.UserControl.UCtlDetailBindDirection()
        Dim a As New Setting.Authentication.UserControl.UCtlLimitSettingAll()
    End Sub
End Class
