Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.GUI
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.GUI.MdiChild.AuthSetting.UserControl
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

''' <summary>
''' Each test builds a fresh panel through the helpers below and works it only through its public
''' controls, so the expectations describe what the panel hands back after SetData.
''' </summary>
Public Class AuthPanelTests
    ''' <summary>
    ''' The loaded permissions: colour print, copy, print-and-send and colour send are on, and
    ''' everything else is off. The expected arrays below can be read against this baseline.
    ''' </summary>
    Private Shared Function Setting() As CAuthUserSetting
        Dim result As New CAuthUserSetting
        result.ColorPrint.IsPrint = True
        result.FunctionLimit.IsEnableCopy = True
        result.FunctionLimit.IsEnablePrintSend = True
        result.ColorSend.IsSend = True
        Return result
    End Function

    ''' <summary>
    ''' InitControl is called before SetData. The third SetData argument, blnEnabled, decides
    ''' whether the user's ticks count.
    ''' </summary>
    Private Shared Function PublicUser(ByVal blnEnabled As Boolean) As UCtlPublicUser
        Dim result As New UCtlPublicUser
        result.InitControl(New ToolTip, New CParameterInfo)
        result.SetData(True, Setting(), blnEnabled)
        Return result
    End Function

    <Test> Public Sub PublicUser_GivesBackTheUsersChanges()
        Using ctl = PublicUser(True)
            Dim intChanged As Integer = 0
            ' The handler counts events, so the expected 2 means one DataChanged for each list
            ' item ticked or unticked.
            AddHandler ctl.DataChanged, Sub() intChanged += 1
            ctl.clbFunctionPermission.lstItems.Items("ListColumn_BwEnabled").Checked = True
            ctl.clbFunctionPermission.lstItems.Items("ListColumn_CopyEnabled").Checked = False
            Assert.AreEqual(2, intChanged)
            ' Items are keyed by resource-style names such as "ListColumn_ColorEnabled", while
            ' their Text is the display caption.
            Assert.AreEqual("Color print", ctl.clbFunctionPermission.lstItems.Items("ListColumn_ColorEnabled").Text)

            Dim blnChecked As Boolean
            Dim objResult As New CAuthUserSetting
            ctl.GetData(blnChecked, objResult)
            Assert.IsTrue(blnChecked)
            With objResult
                ' GetData order is colour print, black-and-white print, copy, scan, fax send, box,
                ' print, print-and-send, colour send. Against the baseline, black-and-white is now
                ' on and copy is off.
                Assert.AreEqual({True, True, False, False, False, False, False, True, True},
                                {.ColorPrint.IsPrint, .BwPrint.IsPrint, .FunctionLimit.IsEnableCopy, .FunctionLimit.IsEnableScan, .FunctionLimit.IsEnableFaxSend,
                                 .FunctionLimit.IsEnableBox, .FunctionLimit.IsEnablePrint, .FunctionLimit.IsEnablePrintSend, .ColorSend.IsSend})
            End With
            ' GetValue puts the switch state first and then the same nine flags, giving ten
            ' comma-separated values.
            Assert.AreEqual("True,True,True,False,False,False,False,False,True,True", ctl.GetValue())
            ' With the switch ticked and the panel enabled, GetText returns its first argument.
            Assert.AreEqual("on", ctl.GetText("on", "off"))
        End Using
    End Sub

    <Test> Public Sub PublicUser_DisabledGivesTheLoadedValuesAndNoSettingText()
        Using ctl = PublicUser(False)
            ' The panel was built disabled, so this tick must not reach GetData: scan stays off
            ' and copy stays on, as loaded, and GetText gives a fixed "(Not set)" instead of
            ' either argument.
            ctl.clbFunctionPermission.lstItems.Items("ListColumn_ScanEnabled").Checked = True
            Dim blnChecked As Boolean
            Dim objResult As New CAuthUserSetting
            ctl.GetData(blnChecked, objResult)
            Assert.IsTrue(blnChecked)
            Assert.IsFalse(objResult.FunctionLimit.IsEnableScan)
            Assert.IsTrue(objResult.FunctionLimit.IsEnableCopy)
            Assert.AreEqual("(Not set)", ctl.GetText("on", "off"))
        End Using
    End Sub

    <Test> Public Sub PublicUser_UntickingTheSwitchDisablesTheList()
        Using ctl = PublicUser(True)
            Dim blnRaised As Boolean = False
            AddHandler ctl.DataChanged, Sub() blnRaised = True
            ' Unticking the switch must raise DataChanged, disable the list and turn GetText to
            ' its second argument. It also turns the leading GetValue entry to False, while the
            ' flags after it keep the loaded colour print.
            ctl.chkData_Acs.Checked = False
            Assert.IsTrue(blnRaised)
            Assert.IsFalse(ctl.clbFunctionPermission.Enabled)
            Assert.AreEqual("off", ctl.GetText("on", "off"))
            StringAssert.StartsWith("False,True,", ctl.GetValue())
        End Using
    End Sub

    Private Shared Function TextPanel(ByVal blnEnabled As Boolean) As UCtlText
        ' The title "Port(&P):" becomes "Port" in "Port=8080", so the expected GetText drops the
        ' mnemonic part and the colon.
        Dim result As New UCtlText With {.TitleText = "Port(&P):"}
        ' MaxLength arrives as the text "5" and must become the text box's numeric MaxLength of 5.
        result.InitControl(New CDefineItem With {.MaxLength = "5"}, UserComponent.PsaInputText.ControlType.Number, New Label, New ToolTip, New CParameterInfo)
        result.SetData("9100", blnEnabled)
        Return result
    End Function

    <Test> Public Sub Text_GivesBackTypedTextAsItemEqualsValue()
        Using ctl = TextPanel(True)
            Dim blnRaised As Boolean = False
            AddHandler ctl.DataChanged, Sub() blnRaised = True
            ctl.txtData.Text = "8080"
            Assert.IsTrue(blnRaised)
            Dim strValue As String = Nothing
            ctl.GetData(strValue)
            ' While enabled, the typed text comes back unchanged from both GetData and GetValue.
            Assert.AreEqual({"8080", "8080", "Port=8080"}, {strValue, ctl.GetValue(), ctl.GetText()})
            Assert.AreEqual(5, ctl.txtData.MaxLength)
        End Using
    End Sub

    <Test> Public Sub Text_DisabledGivesBackTheLoadedValue()
        Using ctl = TextPanel(False)
            ' While disabled, the typed "1" is ignored: both outputs keep the loaded "9100", and
            ' GetText shows "(Not set)".
            ctl.txtData.Text = "1"
            Dim strValue As String = Nothing
            ctl.GetData(strValue)
            Assert.AreEqual({"9100", "9100", "(Not set)"}, {strValue, ctl.GetValue(), ctl.GetText()})
        End Using
    End Sub
End Class
