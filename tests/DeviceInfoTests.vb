Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.GUI
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.GUI.MdiChild.DeviceInfo
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminInfo.Status
Imports Fn = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction
Imports Dev = DRADEVIO.bt.psa.v2.DataObject

Public Class DeviceInfoTests
    ''' <summary>
    ''' CreateDevice recreates both before each test, so each test changes only what it needs on a
    ''' fresh info and device.
    ''' </summary>
    Private myInfo As CDeviceManagementInfo
    Private myDevice As Dev.CDevice

    <SetUp> Public Sub CreateDevice()
        myInfo = New CDeviceManagementInfo With {.RegisterName = "Office MFP", .GroupName = "Floor 2", .ModelName = "Model 20", .HostAddress = "mfp.local"}
        myDevice = New Dev.CDevice
    End Sub

    Private Function LoadedView() As MfpDeviceInfo
        ' Show makes WinForms raise the form's Load event, which the test names treat as the point
        ' where the lists are filled.
        Dim objView As New MfpDeviceInfo(myInfo, myDevice, New CParameterInfo)
        objView.Show()
        Return objView
    End Function

    Private Shared Function Rows(ByVal lstView As ListView) As String()
        ' Each row becomes "first column=second column", so every item needs at least one subitem.
        Return lstView.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "=" & i.SubItems(1).Text).ToArray()
    End Function

    <Test> Public Sub Load_ListsTheFourBasicRowsInTwoColumns()
        Using objView = LoadedView()
            ' The four basic rows come in the order name, group, model, address.
            Assert.AreEqual({"Registered name=Office MFP", "Group=Floor 2", "Model=Model 20", "Address=mfp.local"}, Rows(objView.lstDeviceBasicInfo))
            Assert.AreEqual({"Item", "Value"}, objView.lstDeviceStatus.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text).ToArray())
            Assert.AreEqual(View.Details, objView.lstLastAccess.View)
            StringAssert.StartsWith("Current status (", objView.grpDeviceStatus.Text)
        End Using
    End Sub

    <Test> Public Sub Load_ListsTheLastAccessOfLoadedConfigsOnly()
        Dim dtmAccess As New DateTime(2026, 12, 1, 9, 30, 0)
        ' The Auth config has no date, so LastAccessDate stays DateTime.MinValue and it shows "Not
        ' accessed yet". The Address row expects the date of the first Address config, although
        ' only the third, undated one has DoLoad True. Only one Address row is expected.
        myInfo.LoadConfigList.Add(New CLoadConfig With {.FunctionKind = Fn.Auth, .DoLoad = True})
        myInfo.LoadConfigList.Add(New CLoadConfig With {.FunctionKind = Fn.Address, .DoLoad = False, .LastAccessDate = dtmAccess})
        myInfo.LoadConfigList.Add(New CLoadConfig With {.FunctionKind = Fn.Address, .DoLoad = True})
        Using objView = LoadedView()
            Assert.AreEqual({"Authentication settings=Not accessed yet", "Address book settings=" & dtmAccess.ToString()}, Rows(objView.lstLastAccess))
        End Using
    End Sub

    <Test> Public Sub Load_LeavesTheStatusEmptyForALocalFileDevice()
        ' A local-file device must list no status rows, even with administrator mode set.
        myInfo.IsLocalFileManagement = True
        myDevice.AdminDeviceInfo.StatusInfo.SystemStatus.AdminMode = "True"
        Using objView = LoadedView()
            Assert.AreEqual(0, objView.lstDeviceStatus.Items.Count)
        End Using
    End Sub

    <Test> Public Sub Load_ShowsStatusIconsAndTheFlagsThatAreSet()
        With myDevice.AdminDeviceInfo.StatusInfo
            .PrinterStatus.StatusByEnum = CPrinterStatus.EDevicePrinterStatus.Busy
            .ScannerStatus.StatusByEnum = CScannerStatus.EDeviceScannerStatus.Busy
            ' Flags are matched without regard to case ("true", "TRUE"), and device lock, whose
            ' flag is "False", is not listed. Sub power works the other way round and is listed as
            ' "Sub power off" when it is "False".
            .SystemStatus.AdminMode = "true"
            .SystemStatus.DeviceLock = "False"
            .PowerStatus.SubPower = "False"
            .PowerStatus.Sleep = "TRUE"
        End With
        Using objView = LoadedView()
            Assert.AreEqual({"Printer=Busy", "Scanner=Busy", "System=Administrator mode", "Power=Sub power off", "Power=Sleeping"}, Rows(objView.lstDeviceStatus))
            ' Expected icon indexes are 2 for the busy printer, 0 for the busy scanner, and 1 for
            ' the system and power rows.
            Assert.AreEqual({2, 0, 1, 1, 1}, objView.lstDeviceStatus.Items.Cast(Of ListViewItem).Select(Function(i) i.StateImageIndex).ToArray())
        End Using
        ' With sub power "True", its row drops out, leaving 4 of the 5 rows.
        myDevice.AdminDeviceInfo.StatusInfo.PowerStatus.SubPower = "True"
        Using objView = LoadedView()
            Assert.AreEqual(4, objView.lstDeviceStatus.Items.Count)
        End Using
    End Sub
End Class
