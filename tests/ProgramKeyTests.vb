Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.GUI
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Library
Imports Helper = DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Utility.CProgramKey
Imports Dev = DRADEVIO.bt.psa.v2.DataObject

''' <summary>
''' Each test builds its program keys in memory and checks the shared helper's results against fixed
''' expectations, so no state carries from one test to the next.
''' </summary>
Public Class ProgramKeyTests
    ''' <summary>
    ''' Builds a key that counts as an existing entry, named "Key" plus its number, with the given
    ''' send mode and group. The flag defaults to Nomal and the group to "Scan", so a call that
    ''' passes only a number and a mode yields a plain scan key.
    ''' </summary>
    Private Shared Function Key(ByVal strNo As String, ByVal strMode As String, Optional ByVal enmFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Nomal, Optional ByVal strGroup As String = "Scan") As CProgramKey
        Dim result As New CProgramKey With {.AbbrNo = strNo, .Name = "Key" & strNo, .EditFlag = enmFlag, .IsEntry = True, .IsExist = True}
        result.SendConfiguration.SendGroup = strGroup
        result.SendConfiguration.AddressInfo.SendMode = strMode
        Return result
    End Function

    ''' <summary>
    ''' Keys are added in argument order, and tests that compare results by position rely on that
    ''' order.
    ''' </summary>
    Private Shared Function Collection(ByVal ParamArray keys() As CProgramKey) As CProgramKeyCollection
        Dim result As New CProgramKeyCollection
        For Each k In keys
            result.Add(k)
        Next
        Return result
    End Function

    <Test> Public Sub Validator_PassesAKeyWithANumber()
        ' The error text starts out non-empty, so the later assertion proves that a passing
        ' validation clears it rather than leaving it unchanged.
        Dim strError As String = "left over"
        Assert.IsTrue(Helper.Validator(Key("1", "Email"), strError, "True", True))
        Assert.AreEqual("", strError)
    End Sub

    ''' <summary>
    ''' Each case breaks one rule: a missing number, Box mode with an empty box ID, and None mode
    ''' under the "True" check. The expected text is a resource key, and the last assertion confirms
    ''' a resource exists for it.
    ''' </summary>
    <TestCase("", "Email", "", "Error_Necessary")>
    <TestCase("2", "Box", "", "Error_NecessaryBoxID")>
    <TestCase("3", "None", "", "Error_NoneSendMode")>
    Public Sub Validator_FailsWithTheFirstErrorsKey(ByVal strNo As String, ByVal strMode As String, ByVal strBoxID As String, ByVal strExpected As String)
        Dim objKey = Key(strNo, strMode)
        objKey.SendConfiguration.AddressInfo.BoxID = strBoxID
        Dim strError As String = ""
        Assert.IsFalse(Helper.Validator(objKey, strError, "True", True))
        Assert.AreEqual(strExpected, strError)
        Assert.AreNotEqual("", CResource.GetResource(strError, "", ""))
    End Sub

    ''' <summary>
    ''' With an empty check value and False, None mode passes; once IsEnableScanSetting is set, it
    ''' also passes when the last argument is True.
    ''' </summary>
    <Test> Public Sub Validator_NoneModeNeedsTheCheckAndBothSettingsOff()
        Dim objKey = Key("3", "None")
        Assert.IsTrue(Helper.Validator(objKey, "", "", False))
        objKey.IsEnableScanSetting = True
        Assert.IsTrue(Helper.Validator(objKey, "", "", True))
    End Sub

    ''' <summary>
    ''' The bad key and the non-entry key both lack a number, but only the entry is marked
    ''' ImportInvalid; the non-entry key and the valid key stay Nomal.
    ''' </summary>
    <Test> Public Sub ImportDataValidator_MarksFailingEntriesOnly()
        Dim objBad = Key("", "Email"), objGood = Key("1", "Email"), objNoEntry = Key("", "Email")
        objNoEntry.IsEntry = False
        Helper.ImportDataValidator(Collection(objBad, objGood, objNoEntry), "")
        Assert.AreEqual(CEnumDefine.EEditFlag.ImportInvalid, objBad.EditFlag)
        Assert.AreEqual(CEnumDefine.EEditFlag.Nomal, objGood.EditFlag)
        Assert.AreEqual(CEnumDefine.EEditFlag.Nomal, objNoEntry.EditFlag)
    End Sub

    ''' <summary>
    ''' The three output arguments come back as entries, empty keys and errors. With these five
    ''' flags, the expected counts are three, two and zero.
    ''' </summary>
    <Test> Public Sub DataCount_CountsEntriesAndEmptyKeys()
        Dim intEntry, intEmpty, intError As Integer
        Helper.DataCount(Collection(Key("1", "Email"), Key("2", "Email", CEnumDefine.EEditFlag.EditDefault), Key("3", "Email", CEnumDefine.EEditFlag.Invalid),
                                    Key("4", "Email", CEnumDefine.EEditFlag.Add), Key("5", "Email", CEnumDefine.EEditFlag.ImportInvalid)), intEntry, intEmpty, intError)
        Assert.AreEqual({3, 2, 0}, {intEntry, intEmpty, intError})
    End Sub

    ''' <summary>
    ''' The list always starts with None and ends with Abbr, GroupAbbr and an empty item. A scan
    ''' group offers the device's Email, Ftp and Smb, plus Ifax and Box when the model supports
    ''' them. A Fax group keeps only Email and Fax, and a device with no send modes offers just the
    ''' fixed items.
    ''' </summary>
    <Test> Public Sub CreateSendModeList_OffersWhatTheDeviceAndGroupHave()
        Dim objDevice As New Dev.CDevice
        objDevice.SendModes.AddRange({CEnumDefine.SendModeType.Email, CEnumDefine.SendModeType.Ftp, CEnumDefine.SendModeType.Smb, CEnumDefine.SendModeType.Fax})
        Dim strList() As String = Nothing
        Helper.CreateSendModeList(strList, New CParameterInfo With {.IsIfaxModel = True, .IsBoxModel = True}, "Scan", objDevice)
        Assert.AreEqual({"None", "Email", "Ftp", "Smb", "Ifax", "Box", "Abbr", "GroupAbbr", ""}, strList)

        ' The list is reset to Nothing before each call, so each assertion sees only that call's
        ' output.
        strList = Nothing
        Helper.CreateSendModeList(strList, New CParameterInfo, "Fax", objDevice)
        Assert.AreEqual({"None", "Email", "Fax", "Abbr", "GroupAbbr", ""}, strList)

        strList = Nothing
        Helper.CreateSendModeList(strList, New CParameterInfo, "Scan", New Dev.CDevice)
        Assert.AreEqual({"None", "Abbr", "GroupAbbr", ""}, strList)
    End Sub

    <Test> Public Sub IsEditedAndIsError_ReadTheKeysFlags()
        Dim objKeys = Collection(Key("1", "Email"))
        ' Or evaluates both helpers, so this checks that a single Nomal key reads as neither
        ' edited nor in error.
        Assert.IsFalse(Helper.IsEdited(objKeys) Or Helper.IsError(objKeys))
        objKeys.Add(Key("2", "Email", CEnumDefine.EEditFlag.Edit))
        Assert.IsTrue(Helper.IsEdited(objKeys))
        Assert.IsFalse(Helper.IsError(objKeys))
        objKeys.Add(Key("3", "Email", CEnumDefine.EEditFlag.Invalid))
        Assert.IsTrue(Helper.IsError(objKeys))
    End Sub

    ''' <summary>
    ''' The stored number "007" still matches "7", so numbers are compared by value rather than as
    ''' text. The Email key with the same number is never linked, because only keys in Abbr mode
    ''' point at an entry.
    ''' </summary>
    <Test> Public Sub RemoveAbbrData_UnlinksKeysSendingToTheEntry()
        Dim objNomal = Key("1", "Abbr"), objEdited = Key("2", "Abbr", CEnumDefine.EEditFlag.EditDefault), objOther = Key("3", "Email")
        objNomal.SendConfiguration.AddressInfo.AbbrNo = "7"
        objEdited.SendConfiguration.AddressInfo.AbbrNo = "007"
        objOther.SendConfiguration.AddressInfo.AbbrNo = "7"
        Dim objKeys = Collection(objNomal, objEdited, objOther)
        Assert.IsTrue(Helper.IsFoundLinkAbbrData(objKeys, "7"))

        ' A search value of "x" matches nothing, so the keys stay unchanged.
        Helper.RemoveAbbrData(objKeys, "x")
        Assert.AreEqual("Abbr", objNomal.SendConfiguration.AddressInfo.SendMode)

        Helper.RemoveAbbrData(objKeys, "7")
        ' Unlinking turns Nomal into Add and EditDefault into Edit. It also clears the send mode
        ' and the name, yet each key keeps its own number.
        Assert.AreEqual({CEnumDefine.EEditFlag.Add, CEnumDefine.EEditFlag.Edit, CEnumDefine.EEditFlag.Nomal}, {objNomal.EditFlag, objEdited.EditFlag, objOther.EditFlag})
        Assert.AreEqual({"", "", "Email"}, {objNomal.SendConfiguration.AddressInfo.SendMode, objEdited.SendConfiguration.AddressInfo.SendMode, objOther.SendConfiguration.AddressInfo.SendMode})
        Assert.AreEqual({"1", "", "Key3"}, {objNomal.AbbrNo, objNomal.Name, objOther.Name})
        Assert.IsFalse(Helper.IsFoundLinkAbbrData(objKeys, "7"))
    End Sub

    ''' <summary>
    ''' A key whose stored number is "abc" is passed over without stopping the search, so the later
    ''' key that stores "7" is still found. A non-numeric search value finds nothing.
    ''' </summary>
    <Test> Public Sub IsFoundLinkAbbrData_SkipsKeysWithoutANumber()
        Dim objBroken = Key("1", "Abbr"), objMatch = Key("2", "Abbr")
        objBroken.SendConfiguration.AddressInfo.AbbrNo = "abc"
        objMatch.SendConfiguration.AddressInfo.AbbrNo = "7"
        Assert.IsTrue(Helper.IsFoundLinkAbbrData(Collection(objBroken, objMatch), "7"))
        Assert.IsFalse(Helper.IsFoundLinkAbbrData(Collection(objMatch), "x"))
    End Sub

    <Test> Public Sub GroupAbbrData_IsFoundAndUnlinked()
        Dim objKey = Key("1", "GroupAbbr", CEnumDefine.EEditFlag.Edited)
        objKey.SendConfiguration.AddressInfo.GroupAbbrNo = "4"
        Dim objKeys = Collection(objKey)
        ' "04" matches the stored "4", the same value comparison used for single entries.
        Assert.IsTrue(Helper.IsFoundLinkGroupAbbrData(objKeys, "04"))
        Helper.RemoveGroupAbbrData(objKeys, "4")
        ' An Edited key becomes Edit once unlinked, whereas DeleteProgramKey leaves Edited
        ' unchanged.
        Assert.AreEqual(CEnumDefine.EEditFlag.Edit, objKey.EditFlag)
        Assert.IsFalse(Helper.IsFoundLinkGroupAbbrData(objKeys, "4"))
    End Sub

    ''' <summary>
    ''' Asserts that every item has non-empty text, passing the value as the failure message, then
    ''' returns the values in list order.
    ''' </summary>
    Private Shared Function Values(ByVal objItems As ArrayList) As String()
        For Each objItem As CComboBoxListItem In objItems
            Assert.IsNotEmpty(objItem.Text, objItem.Value)
        Next
        Return objItems.Cast(Of CComboBoxListItem).Select(Function(i) i.Value).ToArray()
    End Function

    <Test> Public Sub ChoiceLists_GiveStoredValuesWithTexts()
        Dim objScan = Key("1", "Email"), objFax = Key("2", "Fax", , "Fax")
        ' Resolution choices depend on the group: a Fax key gets four fax resolutions, a scan
        ' key's list ends with Dpi600x600, and the group "Other" gets an empty list.
        Assert.AreEqual({"Normal", "Fine", "SuperFine", "UltraSuperFine"}, Values(Helper.GetResolutionItemList(objFax)))
        Assert.AreEqual("Dpi600x600", Values(Helper.GetResolutionItemList(objScan)).Last())
        Assert.IsEmpty(Helper.GetResolutionItemList(Key("3", "Email", , "Other")))
        Assert.AreEqual({"Pdf", "CompactPdf", "Jpeg", "Tiff"}, Values(Helper.GetFileFormatItemList(objScan)))
        ' A scan key gets eight original-image choices and a Fax key gets four, the first fax
        ' choice being labelled "Text".
        Assert.AreEqual({8, 4}, {Values(Helper.GetOriginalImageItemList(objScan)).Length, Values(Helper.GetOriginalImageItemList(objFax)).Length})
        Assert.AreEqual({"FullColor", "Black"}, Values(Helper.GetAutoColorItemList(objFax)))
        ' The nine density steps run from -9 to 9 and are not evenly spaced.
        Assert.AreEqual({"-9", "-6", "-4", "-2", "0", "2", "4", "6", "9"}, Values(Helper.GetDensityItemList()))
        Assert.AreEqual(9, Values(Helper.GetBackDensityItemList()).Length)
        Assert.AreEqual(19, Values(Helper.GetBrightnessItemList()).Length)
        Assert.AreEqual({"MixedOrigin", "ZFold", "LongOrigin"}, Values(Helper.GetSpecialOriginItemList(objFax)))
        Assert.AreEqual("Text", CType(Helper.GetOriginalImageItemList(objFax)(0), CComboBoxListItem).Text)
    End Sub

    ''' <summary>
    ''' The paper list depends on FoolsCap and MarketArea. For example, Japan with Fls3 gives 18
    ''' sizes ending in PhotoL, EC with no FoolsCap gives 18 ending in 13x18, and Other with Fls6
    ''' gives 15 ending in Fls6.
    ''' </summary>
    <TestCase("Fls3", "Japan", 18, "Fls3", "PhotoL")>
    <TestCase("", "EC", 18, "16K_3", "13x18")>
    <TestCase("Fls6", "Other", 15, "16K_3", "Fls6")>
    Public Sub GetPaperSizeItemList_FollowsFoolsCapAndMarketArea(ByVal strFools As String, ByVal strArea As String, ByVal intCount As Integer, ByVal strBeforeLast As String, ByVal strLast As String)
        Dim strValues = Values(Helper.GetPaperSizeItemList(New Dev.CDevice With {.FoolsCap = strFools, .MarketArea = strArea}, Key("1", "Email")))
        Assert.AreEqual(intCount, strValues.Length)
        Assert.AreEqual(strLast, strValues.Last())
        Assert.Contains(strBeforeLast, strValues)
        ' A Fax key gets nine sizes even with no device at all.
        Assert.AreEqual(9, Helper.GetPaperSizeItemList(Nothing, Key("2", "Fax", , "Fax")).Count)
    End Sub

    <Test> Public Sub ListColumns_PutTheFiveColumnsOnAListView()
        Dim lstView As New ListView
        lstView.Items.Add("old")
        ' CreateListColumns feeds ResetListColumns, which clears the old items and sets the five
        ' headers in order. The column at SUBITEM_NUMBER is centred.
        Helper.ResetListColumns(Helper.CreateListColumns(), lstView)
        Assert.AreEqual(0, lstView.Items.Count)
        Assert.AreEqual({"Status", "No.", "Program Key Name", "Send Mode", "Address"}, lstView.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text).ToArray())
        Assert.AreEqual(HorizontalAlignment.Center, lstView.Columns(Helper.SUBITEM_NUMBER).TextAlign)
    End Sub

    ''' <summary>
    ''' Only the key that already exists gets blank or zero values filled in. Its width "0.0" and
    ''' its unset height both become 30, zoom X "0" becomes "1" while "1.5" stays, and FTP port "0"
    ''' becomes 21, the standard FTP port.
    ''' </summary>
    <Test> Public Sub SettingDefaultCollection_FillsBlankSizesAndPorts()
        Dim objExisting = Key("1", "Ftp"), objNew = Key("2", "Fax", , "Fax")
        objNew.IsExist = False
        With objExisting.ScanConfiguration
            .FileFormat = "Pdf"
            .OriginalSize.Dimension.X = "0.0"
            .Zoom.XYZoom.X = "0"
            .Zoom.XYZoom.Y = "1.5"
        End With
        objExisting.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "0"
        objNew.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "00"
        Helper.SettingDefaultCollection(Collection(objExisting, objNew))
        With objExisting.ScanConfiguration
            Assert.AreEqual({"Pdf", "30", "30", "1", "1.5"}, {.FileFormat, .OriginalSize.Dimension.X, .OriginalSize.Dimension.Y, .Zoom.XYZoom.X, .Zoom.XYZoom.Y})
        End With
        Assert.AreEqual("21", objExisting.SendConfiguration.AddressInfo.FtpServerMode.PortNo)
        ' The new key keeps its port "00" but receives the fax defaults Tiff, Fine and Text.
        Assert.AreEqual("00", objNew.SendConfiguration.AddressInfo.FtpServerMode.PortNo)
        Assert.AreEqual({"Tiff", "Fine", "Text"}, {objNew.ScanConfiguration.FileFormat, objNew.ScanConfiguration.Resolution.Type, objNew.ScanConfiguration.OriginalImage.Type})
    End Sub

    <Test> Public Sub SettingDefault_KeepsNameAndGroupAndSetsScanDefaults()
        Dim objKey = Key("1", "Email")
        objKey.ScanConfiguration.Resolution.Type = "Dpi600x600"
        ' SettingDefault keeps the name and group but clears the send mode and the resolution. It
        ' then sets a scan key to Jpeg, TextPrintedPhoto and a 30 by 30 original size.
        Helper.SettingDefault(objKey)
        Assert.AreEqual({"Key1", "Scan", "", ""}, {objKey.Name, objKey.SendConfiguration.SendGroup, objKey.SendConfiguration.AddressInfo.SendMode, objKey.ScanConfiguration.Resolution.Type})
        Assert.AreEqual({"Jpeg", "TextPrintedPhoto", "30", "30"}, {objKey.ScanConfiguration.FileFormat, objKey.ScanConfiguration.OriginalImage.Type, objKey.ScanConfiguration.OriginalSize.Dimension.X, objKey.ScanConfiguration.OriginalSize.Dimension.Y})
    End Sub

    ''' <summary>
    ''' Nomal and ImportEdit become Add, EditDefault becomes Edit, and Edited stays unchanged. The
    ''' name is cleared, the number and group are kept, and a Fax group key gets the Tiff format.
    ''' </summary>
    <TestCase(CEnumDefine.EEditFlag.Nomal, CEnumDefine.EEditFlag.Add)>
    <TestCase(CEnumDefine.EEditFlag.ImportEdit, CEnumDefine.EEditFlag.Add)>
    <TestCase(CEnumDefine.EEditFlag.EditDefault, CEnumDefine.EEditFlag.Edit)>
    <TestCase(CEnumDefine.EEditFlag.Edited, CEnumDefine.EEditFlag.Edited)>
    Public Sub DeleteProgramKey_ClearsTheKeyAndMapsItsFlag(ByVal enmBefore As CEnumDefine.EEditFlag, ByVal enmAfter As CEnumDefine.EEditFlag)
        Dim objKey = Key("5", "Email", enmBefore, "Fax")
        Helper.DeleteProgramKey(objKey)
        Assert.AreEqual(enmAfter, objKey.EditFlag)
        Assert.AreEqual({"", "Fax", "Tiff", "5"}, {objKey.Name, objKey.SendConfiguration.SendGroup, objKey.ScanConfiguration.FileFormat, objKey.AbbrNo})
    End Sub
End Class
