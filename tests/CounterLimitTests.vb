Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.GUI.Setting.Authentication.UserControl
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports Defines = DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Define.Objects.Auth
Imports Data = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Public Class CounterLimitTests
    ''' <summary>
    ''' Gives the total, colour and black-and-white limits the same Max and MaxLength texts, so the
    ''' range a test picks applies alike to all three.
    ''' </summary>
    Private Shared Function Definition(ByVal strMax As String, ByVal strMaxLength As String) As Defines.CTrackSetting
        Dim result As New Defines.CTrackSetting
        For Each objItem In {result.TotalPrint, result.ColorPrint, result.BwPrint}
            objItem.Limit = New CDefineItem With {.Max = strMax, .MaxLength = strMaxLength}
        Next
        Return result
    End Function

    ''' <summary>
    ''' Kept in fields so the tests can type into the dialog's controls after SetControls has
    ''' received them.
    ''' </summary>
    Private myCombos() As ComboBox, myChecks() As CheckBox, myLabels() As Label

    Private Function Dialog(ByVal objDefinition As Defines.CTrackSetting) As CResultCounterLimitSetting
        myCombos = {New ComboBox, New ComboBox, New ComboBox}
        myChecks = {New CheckBox, New CheckBox, New CheckBox}
        myLabels = {New Label, New Label, New Label}
        Dim result As New CResultCounterLimitSetting
        ' Controls go in as three triples of combo, check box and label, in the order total,
        ' colour, black-and-white, followed by the definition.
        result.SetControls(myCombos(0), myChecks(0), myLabels(0), myCombos(1), myChecks(1), myLabels(1), myCombos(2), myChecks(2), myLabels(2), objDefinition)
        Return result
    End Function

    ''' <summary>
    ''' The definition is Max "5000" and MaxLength "4", so the accepted range is 1 to 5000: "10000"
    ''' and "6000" are over it, and "0" is under it but still reported as Message_Limit_Over. The
    ''' "0005" row shows the checks run total, colour, black-and-white and stop at the first
    ''' failure: "0005" passes as 5, "x" fails, and "-1" is never reached. A row with no entries
    ''' ticks no box and reports Message_NoChecked at the total check box, and the last row accepts
    ''' both ends, 5000 and 1.
    ''' </summary>
    <TestCase("", "", "", "Message_NoChecked", CResultCounterLimitSetting.ErrorPositionType.TotalChecked)>
    <TestCase("12a", "", "", "Message_NoNumeric", CResultCounterLimitSetting.ErrorPositionType.TotalLimit)>
    <TestCase("-5", "", "", "Message_CannotInputMinus", CResultCounterLimitSetting.ErrorPositionType.TotalLimit)>
    <TestCase("10000", "", "", "Message_Limit_Over", CResultCounterLimitSetting.ErrorPositionType.TotalLimit)>
    <TestCase("", "6000", "", "Message_Limit_Over", CResultCounterLimitSetting.ErrorPositionType.ColorLimit)>
    <TestCase("", "", "0", "Message_Limit_Over", CResultCounterLimitSetting.ErrorPositionType.BwLimit)>
    <TestCase("0005", "x", "-1", "Message_NoNumeric", CResultCounterLimitSetting.ErrorPositionType.ColorLimit)>
    <TestCase("5000", "", "1", "", CResultCounterLimitSetting.ErrorPositionType.NoError)>
    Public Sub Varidator_ReturnsTheFirstErrorAndItsPosition(ByVal strTotal As String, ByVal strColor As String, ByVal strBw As String,
                                                             ByVal strExpected As String, ByVal enmPosition As CResultCounterLimitSetting.ErrorPositionType)
        Dim objDialog = Dialog(Definition("5000", "4"))
        Dim strTexts() As String = {strTotal, strColor, strBw}
        For i As Integer = 0 To 2
            myCombos(i).Text = strTexts(i)
            ' A box is ticked only where a text is given, so blank entries stay out of the checks.
            myChecks(i).Checked = strTexts(i) <> ""
        Next
        Assert.AreEqual(strExpected, objDialog.Varidator())
        Assert.AreEqual(enmPosition, objDialog.ErrorPosition)
    End Sub

    <Test> Public Sub SetControls_TakesTheMaximumFromMaxLengthWhenMaxIsNotNumeric()
        ' Max "" is not a number, so the upper bound comes from MaxLength "4" as four nines. The
        ' label therefore reads "(1-9999)", and each combo is limited to 4 characters.
        Dialog(Definition("", "4"))
        Assert.AreEqual("(1-9999)", myLabels(1).Text)
        Assert.AreEqual(4, myCombos(2).MaxLength)
    End Sub

    ''' <summary>
    ''' Counters are fixed at total 120, colour 9000 and black-and-white 20. A limit is switched on
    ''' only where its text is non-empty, and EditFlag starts as Edited so tests can see it being
    ''' reset.
    ''' </summary>
    Private Shared Function Track(ByVal strTotal As String, ByVal strColor As String, ByVal strBw As String) As CTrackInfo
        Dim result As New CTrackInfo With {.IsEntry = True, .EditFlag = CEnumDefine.EEditFlag.Edited}
        With result.TrackSetting
            .TotalPrint.IsLimitOn = strTotal <> "" : .TotalPrint.Limit = strTotal
            .ColorPrint.IsLimitOn = strColor <> "" : .ColorPrint.Limit = strColor
            .BwPrint.IsLimitOn = strBw <> "" : .BwPrint.Limit = strBw
        End With
        result.TrackCounter.TotalCounter = 120
        result.TrackCounter.ColorCounter = 9000
        result.TrackCounter.BwCounter = 20
        Return result
    End Function

    ''' <summary>
    ''' Renders each limit as "switch:text", in the order total, colour, black-and-white.
    ''' </summary>
    Private Shared Function Limits(ByVal objTrack As CTrackInfo) As String()
        With objTrack.TrackSetting
            Return {.TotalPrint.IsLimitOn & ":" & .TotalPrint.Limit, .ColorPrint.IsLimitOn & ":" & .ColorPrint.Limit, .BwPrint.IsLimitOn & ":" & .BwPrint.Limit}
        End With
    End Function

    <Test> Public Sub UpdateLimitSettingTrack_AppliesEachCalculationClampedToTheRange()
        Dim objDialog = Dialog(Definition("9999", "4"))
        ' The default calculation must set each limit to counter plus setting value. Total becomes
        ' 120 + 50 = 170, and colour becomes 9000 + 1000 = 10000, clamped to the Max of 9999.
        ' Black-and-white has no setting value and stays off.
        objDialog.SettingValueTotal = 50
        objDialog.SettingValueColor = 1000
        Dim objTrack = Track("5", "9990", "")
        objDialog.UpdateLimitSettingTrack(objTrack)
        Assert.AreEqual({"True:170", "True:9999", "False:"}, Limits(objTrack))
        ' A processed track has its EditFlag reset to None.
        Assert.AreEqual(CEnumDefine.EEditFlag.None, objTrack.EditFlag)

        ' AddOriginalLimitValue adds to the current limit instead of the counter, so total becomes
        ' 170 + 50 = 220. With a colour setting value of -1, the colour limit must stay at 9999.
        objDialog.CalculationMethod = CResultCounterLimitSetting.CalculationMethodType.AddOriginalLimitValue
        objDialog.SettingValueColor = -1
        objDialog.UpdateLimitSettingTrack(objTrack)
        Assert.AreEqual({"True:220", "True:9999", "False:"}, Limits(objTrack))
    End Sub

    <Test> Public Sub UpdateLimitSettingTrack_SwitchesOnOnlyWhereNoLimitIsOn()
        Dim objDialog = Dialog(Definition("9999", "4"))
        objDialog.SettingValueBw = 30
        ' With SettingOffToOn, only a track whose limits are all off gets a limit switched on:
        ' objOff's black-and-white becomes 20 + 30 = 50.
        objDialog.SettingOffToOn = True
        Dim objOff = Track("", "", ""), objOn = Track("", "100", ""), objGone = Track("", "", "")
        objGone.IsEntry = False
        For Each objTrack In {objOff, objOn, objGone}
            objDialog.UpdateLimitSettingTrack(objTrack)
        Next
        Assert.AreEqual({"False:", "False:", "True:50"}, Limits(objOff))
        ' objOn already has colour on, so it is left as it was, EditFlag included. objGone is not
        ' an entry (IsEntry False) and is skipped in the same way.
        Assert.AreEqual({"False:", "True:100", "False:"}, Limits(objOn))
        Assert.AreEqual(CEnumDefine.EEditFlag.Edited, objOn.EditFlag)
        Assert.AreEqual({"False:", "False:", "False:"}, Limits(objGone))
        Assert.AreEqual(CEnumDefine.EEditFlag.Edited, objGone.EditFlag)
    End Sub

    <Test> Public Sub UserEntry_GetsItsLimitAndCounterClear()
        ' With Max "500", the counter 480 plus 40 gives 520, which is clamped to 500.
        Dim objDialog = Dialog(Definition("500", "3"))
        Dim objUser As New CUserInfo With {.IsEntry = True, .EditFlag = CEnumDefine.EEditFlag.Edited}
        objUser.AuthUserSetting.TotalPrint.IsLimitOn = True
        objUser.AuthCounter.TotalCounter = 480
        objDialog.SettingValueTotal = 40
        objDialog.UpdateLimitSettingUser(objUser)
        Assert.AreEqual("500", objUser.AuthUserSetting.TotalPrint.Limit)
        Assert.AreEqual(CEnumDefine.EEditFlag.None, objUser.EditFlag)

        objUser.EditFlag = CEnumDefine.EEditFlag.Edited
        ' The counter-clear update marks the user for clearing and resets its EditFlag, but a
        ' track with IsEntry False must not be marked.
        objDialog.UpdateCounterClearSettingUser(objUser)
        Assert.IsTrue(objUser.IsExecuteCounterClear)
        Assert.AreEqual(CEnumDefine.EEditFlag.None, objUser.EditFlag)
        Dim objTrack = Track("", "", "")
        objTrack.IsEntry = False
        objDialog.UpdateCounterClearSettingTrack(objTrack)
        Assert.IsFalse(objTrack.IsExecuteCounterClear)
    End Sub

    Private Shared Function Panel() As UCtlLimitSettingAll
        Dim result As New UCtlLimitSettingAll
        ' The panel gets Max "99999" and MaxLength "5", and its labels must start at 0, as in
        ' "(0-99999)", unlike the dialog's "(1-9999)".
        result.InitControl(Definition("99999", "5"), New ToolTip)
        Return result
    End Function

    <Test> Public Sub LimitSettingAll_GivesBackWhatItShows()
        Using ctl = Panel()
            Dim objSetting = Track("300", "", "").TrackSetting
            Dim objCounter As New Data.CTrackCounter With {.TotalCounter = 42}
            ' SetData takes the setting, the counter, a flag, the defaults and the comparison
            ' holder. With the flag True, the edit box stays hidden and each row shows setting,
            ' default and counter.
            ctl.SetData(objSetting, objCounter, True, Track("250", "", "").TrackSetting, New CLimitSetting)
            Assert.IsFalse(ctl.chkEdit_Acs.Visible)
            Assert.AreEqual({"300", "250", "42", "(0-99999)"}, {ctl.ControlTotalSetting.LimitSettingValue, ctl.ControlTotalSetting.LimitDefaultValue, ctl.ControlTotalSetting.CounterValue, ctl.ControlBwSetting.MaxLabel})
            ' The default colour limit is off, so its default text is empty rather than a number.
            Assert.AreEqual("", ctl.ControlColorSetting.LimitDefaultValue)

            ctl.ControlTotalSetting.LimitSettingValue = "400"
            Dim objResult As New Data.CTrackSetting
            Dim blnClear As Boolean
            Dim objLimits As New CLimitSetting
            ' GetData returns only the switched-on limits with their text. With the flag True, the
            ' counter clear and both execute flags must come back True.
            ctl.GetData(objResult, blnClear, objLimits)
            Assert.AreEqual({"True:400", "False:"}, {objResult.TotalPrint.IsLimitOn & ":" & objResult.TotalPrint.Limit, objResult.ColorPrint.IsLimitOn & ":" & objResult.ColorPrint.Limit})
            Assert.IsTrue(blnClear And objLimits.ExecuteLimitSetting And objLimits.ExecuteCounterSetting)
        End Using
    End Sub

    <Test> Public Sub LimitSettingAll_DifferingEntriesNeedTheEditBox()
        Dim objLimits As New CLimitSetting
        ' Compare must leave ColorLimit Indeterminate because its two switches differ (True
        ' against False), and ClearCounterCheck for the same reason (False against True).
        Dim blnEdit As Boolean = True, strEdit As String = "100"
        objLimits.ColorLimit.Compare(blnEdit, strEdit, False, "100")
        objLimits.ClearCounterCheck.Compare(False, True)
        Using ctl = Panel()
            Dim objUser As New Data.CAuthUserSetting
            objUser.ColorPrint.IsLimitOn = True
            ' With the flag False and differing entries, the edit box is shown, and the rows stay
            ' disabled until it is ticked.
            ctl.SetData(objUser, New Data.CAuthCounter, False, New Data.CAuthUserSetting, objLimits)
            Assert.IsTrue(ctl.chkEdit_Acs.Visible)
            Assert.IsFalse(ctl.ControlTotalSetting.Enabled)
            Assert.AreEqual(CheckState.Indeterminate, ctl.ControlColorSetting.chkSetting_Acs.CheckState)
            Assert.AreEqual(CheckState.Indeterminate, ctl.chkClearCounter_Acs.CheckState)

            Dim blnClear As Boolean
            ' Before the edit box is ticked, GetData clears the colour switch and both execute
            ' flags, so nothing is applied.
            ctl.GetData(objUser, blnClear, objLimits)
            Assert.IsFalse(objUser.ColorPrint.IsLimitOn Or objLimits.ExecuteLimitSetting Or objLimits.ExecuteCounterSetting)

            ctl.chkEdit_Acs.Checked = True
            Assert.IsTrue(ctl.ControlTotalSetting.Enabled)
            ctl.GetData(objUser, blnClear, objLimits)
            ' Once the box is ticked, the colour row keeps its Indeterminate state while its
            ' switch comes back on. CheckIndeterminate then turns that switch off in the user
            ' setting, leaving the undecided row off in the result.
            Assert.AreEqual(CheckState.Indeterminate, objLimits.ColorLimit.CheckState)
            Assert.IsTrue(objUser.ColorPrint.IsLimitOn And objLimits.ExecuteLimitSetting)
            ctl.CheckIndeterminate(objUser)
            Assert.IsFalse(objUser.ColorPrint.IsLimitOn)
        End Using
    End Sub

    <Test> Public Sub LimitSettingAll_TotalClearsColourAndBlack()
        Using ctl = Panel()
            ' Total excludes colour and black-and-white: ticking total clears the other two, and
            ' ticking black-and-white afterwards clears total.
            ctl.ControlColorSetting.DoSetting = True
            ctl.ControlBwSetting.DoSetting = True
            ctl.ControlTotalSetting.DoSetting = True
            Assert.AreEqual({True, False, False}, {ctl.ControlTotalSetting.DoSetting, ctl.ControlColorSetting.DoSetting, ctl.ControlBwSetting.DoSetting})
            ctl.ControlBwSetting.DoSetting = True
            Assert.AreEqual({False, False, True}, {ctl.ControlTotalSetting.DoSetting, ctl.ControlColorSetting.DoSetting, ctl.ControlBwSetting.DoSetting})
        End Using
    End Sub

    <Test> Public Sub LimitBox_DifferingSwitchesMergeToIndeterminateAndMoveKeepsEntries()
        Dim objBox As New CLimitBox
        Dim blnEdit As Boolean = True, strEdit As String = "100"
        ' Equal entries (True, "100" both times) keep Equals True. The second Compare, with a
        ' different switch, must make the state Indeterminate, replace the edit text with "0" and
        ' set Equals False.
        objBox.Compare(blnEdit, strEdit, True, "100")
        Assert.IsTrue(objBox.Equals)
        objBox.Compare(blnEdit, strEdit, False, "200")
        Assert.AreEqual({"Indeterminate", "0", "False"}, {objBox.CheckState.ToString(), strEdit, objBox.Equals.ToString()})

        Dim blnFirst As Boolean = True, strFirst As String = "100", blnSecond As Boolean = False, strSecond As String = "200"
        ' While the state is Indeterminate, Move gives each entry back its own switch and text.
        objBox.Move(blnEdit, strEdit, blnFirst, strFirst)
        objBox.Move(blnEdit, strEdit, blnSecond, strSecond)
        Assert.AreEqual({"True:100", "False:200"}, {blnFirst & ":" & strFirst, blnSecond & ":" & strSecond})

        objBox.CheckState = CheckState.Checked
        ' Once the state is decided as Checked, Move writes the checked switch and the "0" edit
        ' text into the entry.
        objBox.Move(blnEdit, strEdit, blnSecond, strSecond)
        Assert.AreEqual("True:0", blnSecond & ":" & strSecond)
    End Sub

    <Test> Public Sub LimitBox_DifferingTextsAreKeptUnlessEdited()
        Dim objBox As New CLimitBox
        Dim blnEdit As Boolean = True, strEdit As String = "100"
        objBox.Compare(blnEdit, strEdit, True, "100")
        ' When the switches match but the texts differ, the state must be Unchecked, with edit
        ' text "0" and Equals False.
        objBox.Compare(blnEdit, strEdit, True, "200")
        Assert.AreEqual({"Unchecked", "0", "False"}, {objBox.CheckState.ToString(), strEdit, objBox.Equals.ToString()})

        Dim blnFirst As Boolean = False, strFirst As String = "100", blnSecond As Boolean = False, strSecond As String = "200"
        ' The edit switch (True) is applied to both entries, but their own texts, 100 and 200, are
        ' kept while the edit text is still "0".
        objBox.Move(blnEdit, strEdit, blnFirst, strFirst)
        objBox.Move(blnEdit, strEdit, blnSecond, strSecond)
        Assert.AreEqual({"True:100", "True:200"}, {blnFirst & ":" & strFirst, blnSecond & ":" & strSecond})

        strEdit = "300"
        ' A new edit text replaces the entry's own text.
        objBox.Move(blnEdit, strEdit, blnSecond, strSecond)
        Assert.AreEqual("True:300", blnSecond & ":" & strSecond)
    End Sub
End Class
