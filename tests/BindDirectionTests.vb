Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.GUI
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.GUI.Setting.Address.UserControl
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Public Class BindDirectionTests
    ''' <summary>
    ''' SetData takes the automatic flag, the direction text and the send group. The group decides
    ''' the radio captions.
    ''' </summary>
    Private Shared Function Panel(ByVal blnAutomatic As Boolean, ByVal strDirection As String, ByVal enmGroup As CEnumDefine.SendGroupType) As UCtlDetailBindDirection
        Dim result As New UCtlDetailBindDirection
        result.InitControl(New ToolTip, New CParameterInfo)
        result.SetData(blnAutomatic, strDirection, enmGroup)
        Return result
    End Function

    <Test> Public Sub PickingLeft_GivesItsValueAndTheFtpName()
        Using ctl = Panel(False, "Top", CEnumDefine.SendGroupType.SGT_FTP)
            ' For the FTP group the captions are the long "Top-bottom" and "Left-right"; the email
            ' test below expects the plain "Top" and "Left".
            Assert.AreEqual({"Top-bottom", "Left-right"}, {ctl.rdoTop_Acs.Text, ctl.rdoLeft_Acs.Text})
            Dim blnRaised As Boolean = False
            AddHandler ctl.DataChanged, Sub() blnRaised = True
            ctl.rdoLeft_Acs.Checked = True
            Assert.IsTrue(blnRaised)
            ' GetValue joins the automatic flag and the direction key, while GetText returns the
            ' caption of the picked radio rather than the key.
            Assert.AreEqual({"False,Left", "Left-right"}, {ctl.GetValue(), ctl.GetText("Auto")})
            Dim blnAuto, blnEnabled As Boolean
            Dim strDirection As String = ""
            ctl.GetData(blnAuto, strDirection, blnEnabled)
            Assert.AreEqual({False, True}, {blnAuto, blnEnabled})
            Assert.AreEqual("Left", strDirection)
        End Using
    End Sub

    <Test> Public Sub EmailNamesTheDirectionsTopAndLeft()
        Using ctl = Panel(False, "Top", CEnumDefine.SendGroupType.SGT_EMAIL)
            Assert.AreEqual({"Top", "Left", "Top"}, {ctl.rdoTop_Acs.Text, ctl.rdoLeft_Acs.Text, ctl.GetText("Auto")})
        End Using
    End Sub

    <Test> Public Sub Automatic_GivesTrueAndDisablesTheRadios()
        Using ctl = Panel(True, "Left", CEnumDefine.SendGroupType.SGT_EMAIL)
            ' When automatic, GetValue is just "True" with no direction, and GetText returns its
            ' argument.
            Assert.AreEqual({"True", "Auto"}, {ctl.GetValue(), ctl.GetText("Auto")})
            Assert.IsFalse(ctl.rdoTop_Acs.Enabled Or ctl.rdoLeft_Acs.Enabled)
            ' Unticking chkEnabled_Acs must re-enable both radios, so this box behaves as the
            ' automatic switch.
            ctl.chkEnabled_Acs.Checked = False
            Assert.IsTrue(ctl.rdoTop_Acs.Enabled And ctl.rdoLeft_Acs.Enabled)
        End Using
    End Sub

    <Test> Public Sub UnknownDirection_ComesBackFromGetData()
        ' "Bottom" matches neither radio, yet the test expects GetData and GetValue to return it
        ' unchanged rather than replace it with a radio's key.
        Using ctl = Panel(False, "Bottom", CEnumDefine.SendGroupType.SGT_FTP)
            Dim blnAuto, blnEnabled As Boolean
            Dim strDirection As String = ""
            ctl.GetData(blnAuto, strDirection, blnEnabled)
            Assert.AreEqual("Bottom", strDirection)
            Assert.AreEqual("False,Bottom", ctl.GetValue())
        End Using
    End Sub
End Class
