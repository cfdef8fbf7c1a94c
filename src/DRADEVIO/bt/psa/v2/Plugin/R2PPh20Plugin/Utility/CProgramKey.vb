' Shared helpers for program key records: validating them, counting entries, updating edit flags
' when a linked Abbr or GroupAbbr number goes away, filling default scan and fax settings, and
' building combo box and list-view column contents. Every member is Shared. The only state touched
' outside the arguments is the Validater object, whose error item and error status Validator sets.
' Most loops walk a CProgramKeyCollection and branch on WhatIsMySendMode or WhatIsMySendGroup,
' then change EditFlag or fill in values. Deleting a key runs DeleteProgramKey, then
' SettingDefault, then SetDefaultValue_ScanFax, and the send group must be back in place before
' that last step reads it.
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.GUI
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Define
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Library
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.MainControl

Namespace Global.DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Utility
    ''' <summary>
    ''' Holds no instance data. Callers use it only through its Shared methods and constants, and it
    ''' works on Address.CProgramKey objects, which share this class's name but are a different
    ''' type.
    ''' </summary>
    Public Class CProgramKey
        ''' <summary>
        ''' Sub-item indexes for the program key list view. CreateListColumns builds one column per
        ''' constant with these numbers, so the order 0 to 4 is also the column order.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
        Public Const SUBITEM_SEND_MODE As Integer = 3
        Public Const SUBITEM_ADDRESS As Integer = 4

#Region " Enumeration "
        Public Enum SendGroupType
            All
            Scan
            Fax
        End Enum
#End Region

        ''' <summary>
        ''' Program Key validator.
        ''' </summary>
        ''' <param name="objProgramKey"></param>
        ''' <param name="strErrorResource"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Validator(ByVal objProgramKey As Address.CProgramKey, ByRef strErrorResource As String, ByVal strUseBoxID As String, ByVal blnDoSendTypeNoneCheck As Boolean) As Boolean
            ' The error text is cleared first so that a value left over from an earlier call, as
            ' in ImportDataValidator's loop, cannot make a valid key look invalid.
            strErrorResource = ""

            If strErrorResource = "" Then
                ' The item and status to check are set on the shared Validater before Execute
                ' runs. Any other caller of Validater between these lines and Execute would change
                ' what gets checked.
                Validater.ErrorItem_ABBR = Fixed.ABBR.AbbrNo
                Validater.ErrorStatus = Fixed.ERR_STATUS.Necessary
                If Not Validater.Execute(objProgramKey) Then
                    ' Only the first entry of ErrorLists becomes the resource name, so one message
                    ' is reported even when Execute records several errors.
                    With CType(Validater.ErrorLists(0), ErrorListItem)
                        strErrorResource = CValidateError.ToResource(.ErrorStatus, .ErrorFormatPatternValue)
                    End With
                End If

                If strErrorResource <> "" Then
                    Return False
                End If
            End If

            ' When Send Mode different from None, try to validate the associated address
            Select Case objProgramKey.WhatIsMySendMode()
                ' The send-mode checks run only when the number check above passed, because a
                ' failure there has already returned False.
                Case Device.Common.CEnumDefine.SendModeType.Box
                    ' An empty strUseBoxID skips the box check. Otherwise CBool turns the string
                    ' into the flag passed to CheckNeccesaryBox, so it must be "True", "False" or
                    ' numeric, or CBool throws.
                    If strUseBoxID <> "" Then
                        CValidateError.CheckNeccesaryBox(objProgramKey.SendConfiguration.AddressInfo, strErrorResource, CBool(strUseBoxID))
                    End If

                Case Device.Common.CEnumDefine.SendModeType.None
                    ' Mode None is an error only when the caller asks for this check and the key
                    ' has neither communication nor scan settings enabled. A key in mode None with
                    ' either setting enabled passes.
                    If blnDoSendTypeNoneCheck Then
                        If objProgramKey.IsEnableCommunicationSetting = False And objProgramKey.IsEnableScanSetting = False Then
                            ' These two Validater settings describe the failing item and stay set
                            ' after the function returns. Nothing clears them here.
                            Validater.ErrorItem_ABBR = Fixed.ABBR.SendConfiguration_AddressInfo_SendMode
                            Validater.ErrorStatus = Fixed.ERR_STATUS.FormatPattern
                            strErrorResource = "Error_NoneSendMode"
                        End If
                    End If
            End Select

            ' The result depends only on whether any step left a resource name. For example, a box
            ' check that writes into strErrorResource makes the function return False even though
            ' that branch never returns on its own.
            If strErrorResource = "" Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Only keys with IsEntry are checked. A failing key is flagged ImportInvalid, and a key
        ''' that passes keeps its current EditFlag, so an earlier ImportInvalid is never cleared
        ''' here.
        ''' </summary>
        Public Shared Sub ImportDataValidator(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal sUseBoxID As String)
            Dim sErrorResource As String = ""
            Dim objProgramKey As Address.CProgramKey
            For Each objProgramKey In objProgramKeyCollection
                With objProgramKey
                    ' when import entry, if validator error, edit flag will be change is invalid
                    If .IsEntry Then
                        ' False turns off the None-mode check, so an imported key with send mode
                        ' None and no settings enabled is not flagged. The error text is
                        ' discarded, and only the flag records the failure.
                        If Not Validator(objProgramKey, sErrorResource, sUseBoxID, False) Then
                            .EditFlag = CEnumDefine.EEditFlag.ImportInvalid
                        End If
                    End If
                End With
            Next
        End Sub

        ''' <summary>
        ''' An entry is any key whose EditFlag is EditDefault, Nomal or Invalid. Every other flag,
        ''' including Add, Edit and the import flags, counts as empty. intErrorCount is only reset
        ''' to zero here.
        ''' </summary>
        Public Shared Sub DataCount(ByVal objProgramKeyCollection As CProgramKeyCollection, ByRef intEntryCount As Integer, ByRef intEmptyCount As Integer, ByRef intErrorCount As Integer)
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0
            Dim objProgramKey As Address.CProgramKey
            For Each objProgramKey In objProgramKeyCollection
                With objProgramKey

                    Select Case .EditFlag
                        ' Invalid keys are counted as entries, so a key the validator rejected
                        ' still uses a slot.
                        Case CEnumDefine.EEditFlag.EditDefault, CEnumDefine.EEditFlag.Nomal, CEnumDefine.EEditFlag.Invalid
                            intEntryCount = intEntryCount + 1
                    End Select
                End With
            Next
            ' The empty count is whatever is not an entry. For example, with 10 keys of which 3
            ' are Nomal and 1 is Invalid, the entry count is 4 and the empty count is 6.
            intEmptyCount = objProgramKeyCollection.Count - intEntryCount
        End Sub

        ''' <summary>
        ''' Create send mode combo box list.
        ''' </summary>
        ''' <param name="strSendModeList"></param>
        ''' <remarks></remarks>
        Public Shared Sub CreateSendModeList(ByRef strSendModeList() As String, ByVal objParameterInfo As CParameterInfo, _
            ByVal strSendGroup As String, ByVal objDeviceInfo As CDevice)

            ' Add "None" to combo box list.
            AddSendModeList(strSendModeList, "None")

            ' Check support mail. If support, add "Mail" to combo box list.
            If objParameterInfo.IsSupportEmail(objDeviceInfo) Then
                ' The list always starts with None and always ends with Abbr, GroupAbbr and an
                ' empty item, with supported modes in between in a fixed order. For example, a
                ' device that supports only email gives None, Email, Abbr, GroupAbbr, "". Items
                ' are appended to whatever the array already holds, so pass Nothing to get a fresh
                ' list.
                AddSendModeList(strSendModeList, "Email")
            End If

            ' Check support FTP. If support, add "Ftp" to combo box list.
            If objParameterInfo.IsSupportFtp(objDeviceInfo, strSendGroup) Then
                ' FTP, SMB and FAX support depend on both the device and the send group passed in,
                ' so the same device can give different lists for different groups.
                AddSendModeList(strSendModeList, "Ftp")
            End If

            ' Check support SMB. If support, add "Smb" to combo box list.
            If objParameterInfo.IsSupportSmb(objDeviceInfo, strSendGroup) Then
                AddSendModeList(strSendModeList, "Smb")
            End If

            ' Check support FAX. If support, add "Fax" to combo box list.
            If objParameterInfo.IsSupportFax(objDeviceInfo, strSendGroup) Then
                AddSendModeList(strSendModeList, "Fax")
            End If

            ' Check support IFAX. If support, add "Ifax" to combo box list.
            If objParameterInfo.IsSupportIfax() Then
                ' IFAX and Box support are asked without the device or send group, so these two
                ' depend only on objParameterInfo.
                AddSendModeList(strSendModeList, "Ifax")
            End If

            ' Check support Box. If support, add "Box" to combo box list.
            If objParameterInfo.IsSupportBox() Then
                AddSendModeList(strSendModeList, "Box")
            End If

            ' Add "Abbr" to combo box list.
            AddSendModeList(strSendModeList, "Abbr")

            ' Add "GroupAbbr" to combo box list.
            AddSendModeList(strSendModeList, "GroupAbbr")

            ' Add empty item to combo box list.
            AddSendModeList(strSendModeList, "")
        End Sub

        ''' <summary>
        ''' Add send mode into combo box list.
        ''' </summary>
        ''' <param name="strSendModeList"></param>
        ''' <param name="strSendMode"></param>
        ''' <remarks></remarks>
        Private Shared Sub AddSendModeList(ByRef strSendModeList() As String, ByVal strSendMode As String)
            ' A Nothing array becomes a one-element array. Otherwise the array grows by one with
            ' ReDim Preserve, which copies the existing items each time.
            If strSendModeList Is Nothing Then
                ReDim strSendModeList(0)
                strSendModeList(0) = strSendMode
            Else
                ' UBound is the last index, so adding 1 gives the new slot. For example, an array
                ' holding 3 items has UBound 2, is redimensioned to UBound 3, and the new mode
                ' goes at index 3.
                Dim intCount As Integer = UBound(strSendModeList) + 1
                ReDim Preserve strSendModeList(intCount)
                strSendModeList(intCount) = strSendMode
            End If

        End Sub

        ''' <summary>
        ''' Check program key collection is edited
        ''' </summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsEdited(ByVal objProgramKeyCollection As CProgramKeyCollection) As Boolean
            ' Simply passes the call on to the collection. The edit test itself lives in
            ' CProgramKeyCollection.
            Return objProgramKeyCollection.IsEdited()
        End Function

        ''' <summary>
        ''' Check program key collection is error
        ''' </summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsError(ByVal objProgramKeyCollection As CProgramKeyCollection) As Boolean
            ' Likewise passes the call on to the collection's own error test.
            Return objProgramKeyCollection.IsError()
        End Function

        ''' <summary>
        ''' Remove Abbr data from program key collection
        ''' </summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <param name="strAbbrNo"></param>
        ''' <remarks></remarks>
        Public Shared Sub RemoveAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal strAbbrNo As String)
            ' A non-numeric number removes nothing. This check also keeps the CInt(strAbbrNo) call
            ' below from throwing.
            If Not IsNumeric(strAbbrNo) Then
                Return
            End If

            Dim objProgramKey As Address.CProgramKey
            Dim enmEditFlagBackup As CEnumDefine.EEditFlag
            For Each objProgramKey In objProgramKeyCollection
                With objProgramKey
                    ' The loop does not stop at the first match. Every key in Abbr mode pointing
                    ' at this number is cleared.
                    If .WhatIsMySendMode = CEnumDefine.SendModeType.Abbr AndAlso IsNumeric(.SendConfiguration.AddressInfo.AbbrNo) Then
                        ' Both numbers go through CInt, so "007" matches "7". A key in Abbr mode
                        ' whose AbbrNo is blank or not numeric is skipped.
                        If CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(strAbbrNo) Then
                            ' The flag is read before SetDefault so the new flag is chosen from
                            ' the state the key had before it was cleared, not from anything
                            ' SetDefault leaves behind.
                            enmEditFlagBackup = .EditFlag
                            .SetDefault(False)

                            ' A cleared key that was Nomal becomes Add, and a key with any other
                            ' flag becomes Edit. This is the same mapping RemoveGroupAbbrData
                            ' uses.
                            Select Case enmEditFlagBackup
                                Case CEnumDefine.EEditFlag.Nomal
                                    .EditFlag = CEnumDefine.EEditFlag.Add

                                Case Else
                                    .EditFlag = CEnumDefine.EEditFlag.Edit
                            End Select
                        End If
                    End If
                End With
            Next
        End Sub

        ''' <summary>
        ''' Check data have linked to database.
        ''' </summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <param name="strAbbrNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsFoundLinkAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal strAbbrNo As String) As Boolean
            ' Returns False when the number is not numeric or no key matches. An Abbr key whose
            ' AbbrNo is blank or not numeric is skipped. A match leaves the loop at once.
            Dim blnResult As Boolean = False
            ' The Try wraps the whole search. The Catch is empty, so any exception raised inside
            ' it ends the search, and the function returns the value blnResult held at that point,
            ' which is False unless a match was already recorded.
            Try
                If Not IsNumeric(strAbbrNo) Then
                    ' GoTo jumps to the EndMethod label inside the Try block. This skips the loop
                    ' without leaving Try, so the single Return below handles every path.
                    GoTo EndMethod
                End If

                Dim objProgramKey As Address.CProgramKey
                For Each objProgramKey In objProgramKeyCollection
                    With objProgramKey
                        If .WhatIsMySendMode = CEnumDefine.SendModeType.Abbr AndAlso IsNumeric(.SendConfiguration.AddressInfo.AbbrNo) Then
                            If CInt(.SendConfiguration.AddressInfo.AbbrNo) = CInt(strAbbrNo) Then
                                blnResult = True
                                ' The first match ends the search. Unlike RemoveAbbrData, later
                                ' keys with the same number are not visited.
                                GoTo EndMethod
                            End If
                        End If
                    End With
                Next
' Both early exits arrive here. Falling out of the loop without a match also reaches this label
' with blnResult still False.
EndMethod:
            Catch ex As Exception
            Finally

            End Try

            Return blnResult
        End Function

        ''' <summary>
        ''' Remove group abbreviation data when Send Mode = Abbr.
        ''' </summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <param name="strGroupAbbrNo"></param>
        ''' <remarks></remarks>
        Public Shared Sub RemoveGroupAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal strGroupAbbrNo As String)
            ' Without this check a non-numeric strGroupAbbrNo would make CInt throw. With it,
            ' nothing is changed.
            If Not IsNumeric(strGroupAbbrNo) Then
                Return
            End If

            Dim objProgramKey As Address.CProgramKey
            Dim enmEditFlagBackup As CEnumDefine.EEditFlag
            For Each objProgramKey In objProgramKeyCollection
                With objProgramKey
                    ' All GroupAbbr keys linked to the number are cleared. Keys in other modes,
                    ' including Abbr keys with the same number, are untouched.
                    If .WhatIsMySendMode = CEnumDefine.SendModeType.GroupAbbr AndAlso IsNumeric(.SendConfiguration.AddressInfo.GroupAbbrNo) Then
                        ' Same rule as for Abbr: the numbers are compared as integers, and a GroupAbbr
                        ' key with a blank or non-numeric GroupAbbrNo is skipped.
                        If CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(strGroupAbbrNo) Then
                            ' Captured before SetDefault for the same reason as in RemoveAbbrData.
                            enmEditFlagBackup = .EditFlag
                            .SetDefault(False)

                            ' Nomal becomes Add, and every other previous flag becomes Edit.
                            Select Case enmEditFlagBackup
                                Case CEnumDefine.EEditFlag.Nomal
                                    .EditFlag = CEnumDefine.EEditFlag.Add

                                Case Else
                                    .EditFlag = CEnumDefine.EEditFlag.Edit
                            End Select
                        End If
                    End If
                End With
            Next
        End Sub

        ''' <summary>
        ''' Check data has linked to database.
        ''' </summary>
        ''' <param name="objProgramKeyCollection"></param>
        ''' <param name="strGroupAbbrNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsFoundLinkGroupAbbrData(ByVal objProgramKeyCollection As CProgramKeyCollection, ByVal strGroupAbbrNo As String) As Boolean
            ' Same contract as IsFoundLinkAbbrData, applied to GroupAbbr keys. A non-numeric
            ' number or no match gives False; a key without a numeric GroupAbbrNo is skipped.
            Dim blnResult As Boolean = False
            ' The Catch is empty here too, so an exception inside the Try returns whatever
            ' blnResult held.
            Try
                If Not IsNumeric(strGroupAbbrNo) Then
                    GoTo EndMethod
                End If

                Dim objProgramKey As Address.CProgramKey
                For Each objProgramKey In objProgramKeyCollection
                    With objProgramKey
                        If .WhatIsMySendMode = CEnumDefine.SendModeType.GroupAbbr AndAlso IsNumeric(.SendConfiguration.AddressInfo.GroupAbbrNo) Then
                            If CInt(.SendConfiguration.AddressInfo.GroupAbbrNo) = CInt(strGroupAbbrNo) Then
                                blnResult = True
                                ' Stops at the first matching GroupAbbr key.
                                GoTo EndMethod
                            End If
                        End If
                    End With
                Next
EndMethod:
            Catch ex As Exception
            Finally

            End Try

            Return blnResult
        End Function

        ''' <summary>
        ''' Get Resolution list of combo box
        ''' </summary>
        ''' <param name="objProgramKey"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetResolutionItemList(ByVal objProgramKey As Address.CProgramKey) As ArrayList
            ' Each item pairs a stored value (first argument) with display text from CResource.
            ' Only the Fax and Scan groups give items, and any other group returns an empty list.
            Dim result As New ArrayList

            With result
                ' Fax offers four named resolutions, and Fine among them is the default that
                ' SetDefaultValue_ScanFax gives fax keys.
                Select Case objProgramKey.WhatIsMySendGroup()
                    Case CEnumDefine.SendGroupType.Fax
                        .Add(New CComboBoxListItem( _
                                "Normal", CResource.GetResource("FaxType_Normal", "", "")))

                        .Add(New CComboBoxListItem( _
                                "Fine", CResource.GetResource("FaxType_Fine", "", "")))

                        .Add(New CComboBoxListItem( _
                                "SuperFine", CResource.GetResource("FaxType_SuperFine", "", "")))

                        .Add(New CComboBoxListItem( _
                                "UltraSuperFine", CResource.GetResource("FaxType_UltraSuperFine", "", "")))


                    ' Scan offers four square DPI settings in rising order.
                    Case CEnumDefine.SendGroupType.Scan
                        ' KOP#104 - Display resolution combination (scan)
                        .Add(New CComboBoxListItem( _
                                "Dpi200x200", CResource.GetResource("ScanType_Dpi_200_200", "", "")))

                        .Add(New CComboBoxListItem( _
                                "Dpi300x300", CResource.GetResource("ScanType_Dpi_300_300", "", "")))

                        .Add(New CComboBoxListItem( _
                                "Dpi400x400", CResource.GetResource("ScanType_Dpi_400_400", "", "")))

                        .Add(New CComboBoxListItem( _
                                "Dpi600x600", CResource.GetResource("ScanType_Dpi_600_600", "", "")))
                End Select
            End With

            Return result
        End Function

        ''' <summary>
        ''' Get File format list of combo box
        ''' </summary>
        ''' <param name="objProgramKey"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetFileFormatItemList(ByVal objProgramKey As Address.CProgramKey) As ArrayList
            Dim result As New ArrayList
            With result
                ' The two groups share the Pdf and Tiff values and their resource keys. Any other
                ' group returns an empty list.
                Select Case objProgramKey.WhatIsMySendGroup()
                    Case CEnumDefine.SendGroupType.Fax
                        .Add(New CComboBoxListItem( _
                                "Pdf", CResource.GetResource("ScanFaxType_Pdf", "", "")))

                        .Add(New CComboBoxListItem( _
                                "Tiff", CResource.GetResource("FaxIfaxType_Tiff", "", "")))

                    ' Scan adds CompactPdf and Jpeg between Pdf and Tiff, and Jpeg is the scan
                    ' default in SetDefaultValue_ScanFax.
                    Case CEnumDefine.SendGroupType.Scan
                        .Add(New CComboBoxListItem( _
                                "Pdf", CResource.GetResource("ScanFaxType_Pdf", "", "")))

                        ' KOP#103 - Add CompactPDF format to Scan file type
                        .Add(New CComboBoxListItem( _
                                "CompactPdf", CResource.GetResource("ScanType_CompactPdf", "", "")))

                        .Add(New CComboBoxListItem( _
                                "Jpeg", CResource.GetResource("ScanType_Jpeg", "", "")))

                        .Add(New CComboBoxListItem( _
                                "Tiff", CResource.GetResource("FaxIfaxType_Tiff", "", "")))
                End Select
            End With

            Return result
        End Function

        ''' <summary>
        ''' Get Original image list of combo box
        ''' </summary>
        ''' <param name="objProgramKey"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetOriginalImageItemList(ByVal objProgramKey As Address.CProgramKey) As ArrayList
            Dim result As New ArrayList
            With result
                ' Scan gets eight choices. Every other group, Fax included, gets only the first
                ' four, so a value such as TextPrintedPhoto, which SetDefaultValue_ScanFax uses
                ' for scan keys, is missing from a non-scan list.
                If objProgramKey.WhatIsMySendGroup = CEnumDefine.SendGroupType.Scan Then
                    .Add(New CComboBoxListItem( _
                            "Text", CResource.GetResource("OriginalImage_Text", "", "")))

                    .Add(New CComboBoxListItem( _
                            "TextPhoto", CResource.GetResource("OriginalImage_TextPhoto", "", "")))

                    .Add(New CComboBoxListItem( _
                            "Photo", CResource.GetResource("OriginalImage_Photo", "", "")))

                    .Add(New CComboBoxListItem( _
                            "LowContrastOriginal", CResource.GetResource("OriginalImage_LowContrastOriginal", "", "")))

                    .Add(New CComboBoxListItem( _
                            "TextPrintedPhoto", CResource.GetResource("OriginalImage_TextPrintedPhoto", "", "")))

                    .Add(New CComboBoxListItem( _
                            "PrintedPhoto", CResource.GetResource("OriginalImage_PrintedPhoto", "", "")))

                    .Add(New CComboBoxListItem( _
                            "Map", CResource.GetResource("OriginalImage_Map", "", "")))

                    .Add(New CComboBoxListItem( _
                            "GenerationCopy", CResource.GetResource("OriginalImage_GenerationCopy", "", "")))
                Else
                    ' Non-scan list: the same first four items as the scan list, in the same
                    ' order.
                    .Add(New CComboBoxListItem( _
                            "Text", CResource.GetResource("OriginalImage_Text", "", "")))

                    .Add(New CComboBoxListItem( _
                            "TextPhoto", CResource.GetResource("OriginalImage_TextPhoto", "", "")))

                    .Add(New CComboBoxListItem( _
                            "Photo", CResource.GetResource("OriginalImage_Photo", "", "")))

                    .Add(New CComboBoxListItem( _
                            "LowContrastOriginal", CResource.GetResource("OriginalImage_LowContrastOriginal", "", "")))
                End If
            End With

            Return result
        End Function

        ''' <summary>
        ''' Get Auto color list of combo box
        ''' </summary>
        ''' <param name="objProgramKey"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetAutoColorItemList(ByVal objProgramKey As Address.CProgramKey) As ArrayList
            ' FullColor and Black are always offered.
            Dim result As New ArrayList
            With result
                .Add(New CComboBoxListItem( _
                        "FullColor", CResource.GetResource("Color_FullColor", "", "")))

                .Add(New CComboBoxListItem( _
                        "Black", CResource.GetResource("Color_Black", "", "")))

                ' Grayscale is added only for the Scan group, so fax and other groups get two
                ' items.
                If objProgramKey.WhatIsMySendGroup = CEnumDefine.SendGroupType.Scan Then
                    .Add(New CComboBoxListItem( _
                            "Grayscale", CResource.GetResource("Color_Grayscale", "", "")))
                End If
            End With

            Return result
        End Function

        ''' <summary>
        ''' Get Density item list of combo box
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDensityItemList() As ArrayList
            ' Nine stored density values running from -9 to 9 and symmetric about 0, with uneven
            ' gaps. The stored strings, not the list positions, are what a selection records.
            Dim result As New ArrayList

            With result
                .Add(New CComboBoxListItem( _
                        "-9", CResource.GetResource("Density_D4", "", "")))

                .Add(New CComboBoxListItem( _
                        "-6", CResource.GetResource("Density_D3", "", "")))

                .Add(New CComboBoxListItem( _
                        "-4", CResource.GetResource("Density_D2", "", "")))

                .Add(New CComboBoxListItem( _
                        "-2", CResource.GetResource("Density_D1", "", "")))

                .Add(New CComboBoxListItem( _
                        "0", CResource.GetResource("Density_N", "", "")))

                .Add(New CComboBoxListItem( _
                        "2", CResource.GetResource("Density_L1", "", "")))

                .Add(New CComboBoxListItem( _
                        "4", CResource.GetResource("Density_L2", "", "")))

                .Add(New CComboBoxListItem( _
                        "6", CResource.GetResource("Density_L3", "", "")))

                .Add(New CComboBoxListItem( _
                        "9", CResource.GetResource("Density_L4", "", "")))
            End With

            Return result
        End Function

        ''' <summary>
        ''' Get Back Density item list of combo box
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetBackDensityItemList() As ArrayList
            ' Nine stored back-density values from -2 to 6, not symmetric about 0. The stored
            ' value is the string shown as the first argument.
            Dim result As New ArrayList

            With result
                .Add(New CComboBoxListItem( _
                        "-2", CResource.GetResource("BackDensity_D2", "", "")))

                .Add(New CComboBoxListItem( _
                        "-1", CResource.GetResource("BackDensity_D1", "", "")))

                .Add(New CComboBoxListItem( _
                        "0", CResource.GetResource("BackDensity_N", "", "")))

                .Add(New CComboBoxListItem( _
                        "1", CResource.GetResource("BackDensity_L1", "", "")))

                .Add(New CComboBoxListItem( _
                        "2", CResource.GetResource("BackDensity_L2", "", "")))

                .Add(New CComboBoxListItem( _
                        "3", CResource.GetResource("BackDensity_L3", "", "")))

                .Add(New CComboBoxListItem( _
                        "4", CResource.GetResource("BackDensity_L4", "", "")))

                .Add(New CComboBoxListItem( _
                        "5", CResource.GetResource("BackDensity_L5", "", "")))

                .Add(New CComboBoxListItem( _
                        "6", CResource.GetResource("BackDensity_L6", "", "")))
            End With

            Return result
        End Function

        ''' <summary>
        '''  Get Brightness item list of combo box
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetBrightnessItemList() As ArrayList

            ' Nineteen stored brightness values, every integer from -9 to 9, with 0 in the middle
            ' at position 10.
            Dim result As New ArrayList

            With result
                .Add(New CComboBoxListItem( _
                        "-9", CResource.GetResource("Brightness_M9", "", "")))

                .Add(New CComboBoxListItem( _
                        "-8", CResource.GetResource("Brightness_M8", "", "")))

                .Add(New CComboBoxListItem( _
                        "-7", CResource.GetResource("Brightness_M7", "", "")))

                .Add(New CComboBoxListItem( _
                        "-6", CResource.GetResource("Brightness_M6", "", "")))

                .Add(New CComboBoxListItem( _
                        "-5", CResource.GetResource("Brightness_M5", "", "")))

                .Add(New CComboBoxListItem( _
                        "-4", CResource.GetResource("Brightness_M4", "", "")))

                .Add(New CComboBoxListItem( _
                        "-3", CResource.GetResource("Brightness_M3", "", "")))

                .Add(New CComboBoxListItem( _
                        "-2", CResource.GetResource("Brightness_M2", "", "")))

                .Add(New CComboBoxListItem( _
                        "-1", CResource.GetResource("Brightness_M1", "", "")))

                .Add(New CComboBoxListItem( _
                        "0", CResource.GetResource("Brightness_0", "", "")))

                .Add(New CComboBoxListItem( _
                        "1", CResource.GetResource("Brightness_P1", "", "")))

                .Add(New CComboBoxListItem( _
                        "2", CResource.GetResource("Brightness_P2", "", "")))

                .Add(New CComboBoxListItem( _
                        "3", CResource.GetResource("Brightness_P3", "", "")))

                .Add(New CComboBoxListItem( _
                        "4", CResource.GetResource("Brightness_P4", "", "")))

                .Add(New CComboBoxListItem( _
                        "5", CResource.GetResource("Brightness_P5", "", "")))

                .Add(New CComboBoxListItem( _
                        "6", CResource.GetResource("Brightness_P6", "", "")))

                .Add(New CComboBoxListItem( _
                        "7", CResource.GetResource("Brightness_P7", "", "")))

                .Add(New CComboBoxListItem( _
                        "8", CResource.GetResource("Brightness_P8", "", "")))

                .Add(New CComboBoxListItem( _
                        "9", CResource.GetResource("Brightness_P9", "", "")))
            End With

            Return result
        End Function

        ''' <summary>
        ''' Get Paper Size item list of combo box.
        ''' </summary>
        ''' <param name="objProgramKey"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPaperSizeItemList(ByVal objDeviceInfo As CDevice, ByVal objProgramKey As Address.CProgramKey) As ArrayList
            ' objDeviceInfo is used only for the Scan group. Fax gets a fixed list, and any other
            ' group returns an empty list.
            Dim result As New ArrayList

            With result
                Select Case objProgramKey.WhatIsMySendGroup
                    Case CEnumDefine.SendGroupType.Scan
                        .Add(New CComboBoxListItem( _
                                "A3", CResource.GetResource("SizeCode_A3", "", "")))

                        .Add(New CComboBoxListItem( _
                                "B4", CResource.GetResource("SizeCode_B4", "", "")))

                        .Add(New CComboBoxListItem( _
                                "A4", CResource.GetResource("SizeCode_A4", "", "")))

                        .Add(New CComboBoxListItem( _
                                "B5", CResource.GetResource("SizeCode_B5", "", "")))

                        .Add(New CComboBoxListItem( _
                                "A5", CResource.GetResource("SizeCode_A5", "", "")))

                        .Add(New CComboBoxListItem( _
                                "B6", CResource.GetResource("SizeCode_B6", "", "")))

                        .Add(New CComboBoxListItem( _
                                "A6", CResource.GetResource("SizeCode_A6", "", "")))

                        .Add(New CComboBoxListItem( _
                                "In11x17", CResource.GetResource("SizeCode_In11x17", "", "")))

                        .Add(New CComboBoxListItem( _
                                "In8_1_2x14", CResource.GetResource("SizeCode_In8_1_2x14", "", "")))

                        .Add(New CComboBoxListItem( _
                                "In8_1_2x11", CResource.GetResource("SizeCode_In8_1_2x11", "", "")))

                        .Add(New CComboBoxListItem( _
                                "In7_1_4x10_1_2", CResource.GetResource("SizeCode_In7_1_4x10_1_2", "", "")))

                        .Add(New CComboBoxListItem( _
                                "In5_1_2x8_1_2", CResource.GetResource("SizeCode_In5_1_2x8_1_2", "", "")))

                        .Add(New CComboBoxListItem( _
                                "8K_3", CResource.GetResource("SizeCode_8K_3", "", "")))

                        .Add(New CComboBoxListItem( _
                                "16K_3", CResource.GetResource("SizeCode_16K_3", "", "")))

                        ' At most one extra size is added, chosen by the device's FoolsCap type. A
                        ' type outside the six listed adds nothing.
                        Select Case objDeviceInfo.WhatIsMyFoolsCap()
                            Case CEnumDefine.FoolsCapType.Fls1
                                .Add(New CComboBoxListItem( _
                                        "Fls1", CResource.GetResource("SizeCode_Fls1", "", "")))

                            Case CEnumDefine.FoolsCapType.Fls2
                                .Add(New CComboBoxListItem( _
                                        "Fls2", CResource.GetResource("SizeCode_Fls2", "", "")))

                            Case CEnumDefine.FoolsCapType.Fls3
                                .Add(New CComboBoxListItem( _
                                        "Fls3", CResource.GetResource("SizeCode_Fls3", "", "")))

                            Case CEnumDefine.FoolsCapType.Fls4
                                .Add(New CComboBoxListItem( _
                                        "Fls4", CResource.GetResource("SizeCode_Fls4", "", "")))

                            Case CEnumDefine.FoolsCapType.Fls5
                                .Add(New CComboBoxListItem( _
                                        "Fls5", CResource.GetResource("SizeCode_Fls5", "", "")))

                            Case CEnumDefine.FoolsCapType.Fls6
                                .Add(New CComboBoxListItem( _
                                        "Fls6", CResource.GetResource("SizeCode_Fls6", "", "")))
                        End Select

                        ' Market-area sizes come last. Japan and USA add three each, EC adds four,
                        ' and any other area adds none. For example, Scan on a device with Fls2 in
                        ' the USA market gives 14 fixed sizes, plus 1, plus 3, which is 18 items.
                        Select Case objDeviceInfo.WhatIsMyMarketArea()
                            Case CEnumDefine.MarketAreaType.Japan
                                'KOP#92 - Rename "Postcard" to "JapanesePostcard" (scan)
                                .Add(New CComboBoxListItem( _
                                        "JapanesePostCard", CResource.GetResource("SizeCode_JapanesePostCard", "", "")))

                                .Add(New CComboBoxListItem( _
                                        "PhotoE", CResource.GetResource("SizeCode_PhotoE", "", "")))

                                .Add(New CComboBoxListItem( _
                                        "PhotoL", CResource.GetResource("SizeCode_PhotoL", "", "")))

                            Case CEnumDefine.MarketAreaType.USA

                                .Add(New CComboBoxListItem( _
                                        "In4x6", CResource.GetResource("SizeCode_In4x6", "", "")))

                                .Add(New CComboBoxListItem( _
                                        "In3x5", CResource.GetResource("SizeCode_In3x5", "", "")))

                                .Add(New CComboBoxListItem( _
                                        "In225x325", CResource.GetResource("SizeCode_In225x325", "", "")))

                            Case CEnumDefine.MarketAreaType.EC

                                .Add(New CComboBoxListItem( _
                                        "PostCard4x6", CResource.GetResource("SizeCode_PostCard4x6", "", "")))

                                .Add(New CComboBoxListItem( _
                                        "9x13", CResource.GetResource("SizeCode_9x13", "", "")))

                                .Add(New CComboBoxListItem( _
                                        "10x15", CResource.GetResource("SizeCode_10x15", "", "")))

                                .Add(New CComboBoxListItem( _
                                        "13x18", CResource.GetResource("SizeCode_13x18", "", "")))
                        End Select

                    ' Fax gets nine fixed sizes, with no device-dependent or market-dependent
                    ' additions.
                    Case CEnumDefine.SendGroupType.Fax
                        .Add(New CComboBoxListItem( _
                                "A3", CResource.GetResource("SizeCode_A3", "", "")))

                        .Add(New CComboBoxListItem( _
                                "B4", CResource.GetResource("SizeCode_B4", "", "")))

                        .Add(New CComboBoxListItem( _
                                "A4", CResource.GetResource("SizeCode_A4", "", "")))

                        .Add(New CComboBoxListItem( _
                                "B5", CResource.GetResource("SizeCode_B5", "", "")))

                        .Add(New CComboBoxListItem( _
                                "A5", CResource.GetResource("SizeCode_A5", "", "")))

                        .Add(New CComboBoxListItem( _
                                "B6", CResource.GetResource("SizeCode_B6", "", "")))

                        .Add(New CComboBoxListItem( _
                                "In11x17", CResource.GetResource("SizeCode_In11x17", "", "")))

                        .Add(New CComboBoxListItem( _
                                "In8_1_2x14", CResource.GetResource("SizeCode_In8_1_2x14", "", "")))

                        .Add(New CComboBoxListItem( _
                                "In8_1_2x11", CResource.GetResource("SizeCode_In8_1_2x11", "", "")))
                End Select
            End With

            ' An empty list comes back when the send group is neither Scan nor Fax.
            Return result
        End Function

        ''' <summary>
        ''' Create list column collection.
        ''' </summary>
        ''' <returns>List column collection object.</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateListColumns() As CListView.CListColumnCollection
            ' Builds the five list-view columns. Each passes one of the SUBITEM constants, a
            ' localized header, a width and an alignment, and the final argument is True for all
            ' of them.
            Dim result As New CListView.CListColumnCollection

            With result
                .Add( _
                    New CListView.CListColumn( _
                        SUBITEM_EDIT_MODE, _
                        CResource.GetResource("ListColumn_Status", "", ""), _
                        65, _
                        HorizontalAlignment.Left, _
                        True _
                        ) _
                    )

                .Add( _
                    New CListView.CListColumn( _
                        SUBITEM_NUMBER, _
                        CResource.GetResource("ListColumn_No", "", ""), _
                        40, _
                        HorizontalAlignment.Center, _
                        True _
                        ) _
                    )

                .Add( _
                    New CListView.CListColumn( _
                        SUBITEM_NAME, _
                        CResource.GetResource("ListColumn_ProgramKeyName", "", ""), _
                        150, _
                        HorizontalAlignment.Left, _
                        True _
                        ) _
                    )

                .Add( _
                    New CListView.CListColumn( _
                        SUBITEM_SEND_MODE, _
                        CResource.GetResource("ListColumn_SendMode", "", ""), _
                        55, _
                        HorizontalAlignment.Left, _
                        True _
                        ) _
                    )

                ' The address column is the only one given a negative width, -2, which is passed
                ' to CListColumn as it is.
                .Add( _
                    New CListView.CListColumn( _
                        SUBITEM_ADDRESS, _
                        CResource.GetResource("ListColumn_Address", "", ""), _
                        -2, _
                        HorizontalAlignment.Left, _
                        True _
                        ) _
                    )
            End With

            Return result
        End Function

        ''' <summary>
        ''' Rebuilds the list view's columns from a column collection such as the one
        ''' CreateListColumns returns.
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As System.Windows.Forms.ListView)
            With lstView
                ' ListView.Clear removes all items as well as all columns, so callers must refill
                ' the rows after this call.
                .Clear()
                Dim objLColumn As CListView.CListColumn
                ' Columns are added in the collection's order, which becomes their display order.
                For Each objLColumn In objListColumnCollection
                    objLColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

        ''' <summary>
        ''' For each key, fills settings that are blank or zero, and sets an FTP port of "0" to
        ''' "21".
        ''' </summary>
        Public Shared Sub SettingDefaultCollection(ByVal objProgramKeyCollection As CProgramKeyCollection)
            Dim objProgramKey As Address.CProgramKey = Nothing
            For Each objProgramKey In objProgramKeyCollection
                With objProgramKey

                    '       KOP_#89 Set default value when original size value is blank or 0
                    If Not .IsExist Then
                        ' A key that does not exist gets a whole fresh scan configuration for its
                        ' send group. An existing key keeps its values, and only blank or zero
                        ' dimensions and zoom factors are replaced.
                        CProgramKey.SetDefaultValue_ScanFax(objProgramKey)
                    Else
                        With .ScanConfiguration.OriginalSize.Dimension
                            ' The blank test comes first because CDbl("") would throw. A value
                            ' such as "0.0" reaches CDbl, equals 0, and becomes "30". A
                            ' non-numeric value still makes CDbl throw.
                            If .X = "" Then
                                .X = "30"
                            ElseIf CDbl(.X) = 0 Then
                                .X = "30"
                            End If
                            If .Y = "" Then
                                .Y = "30"
                            ElseIf CDbl(.Y) = 0 Then
                                .Y = "30"
                            End If
                        End With
                        'KOP#106 - Set value default for Zoom Ratio 
                        With .ScanConfiguration.Zoom.XYZoom
                            ' Zoom factors follow the same pattern, with "1" as the replacement.
                            ' For example, X "" becomes "1" and X "2" stays as it is.
                            If .X = "" Then
                                .X = "1"
                            ElseIf CDbl(.X) = 0 Then
                                .X = "1"
                            End If
                            If .Y = "" Then
                                .Y = "1"
                            ElseIf CDbl(.Y) = 0 Then
                                .Y = "1"
                            End If
                        End With
                    End If

                    With .SendConfiguration.AddressInfo.FtpServerMode
                        ' Only the exact string "0" is replaced, with 21, the standard FTP port. A
                        ' blank port or "00" is left unchanged. This runs for every key, whether
                        ' or not it exists.
                        If .PortNo = "0" Then
                            .PortNo = "21"
                        End If
                    End With
                End With
            Next

        End Sub

        ''' <summary>
        ''' Setting default by program.
        ''' Parameter to setting defautl scan/fax configuration will be get from device.
        ''' </summary>
        ''' <param name="objProgramKey"></param>
        ''' <remarks>
        ''' This method has been confirmed by customer. The mail data donot delete when click on delete data.
        ''' </remarks>
        Public Shared Sub SettingDefault(ByVal objProgramKey As Address.CProgramKey)
            ' Name and send group are saved because SetDefault(False) resets the key and both must
            ' survive. The saved name is whatever the caller left in Name, and DeleteProgramKey
            ' sets it to "" first.
            Dim strProgramKeyNameDefault As String = objProgramKey.Name
            Dim strProgramKeySendGroup As String = objProgramKey.SendConfiguration.SendGroup

            ' Delete data
            objProgramKey.SetDefault(False)
            ' Restoring the two saved values comes after SetDefault, or that call would wipe them
            ' again.
            objProgramKey.Name = strProgramKeyNameDefault
            ' The send group must be back before SetDefaultValue_ScanFax runs, because that method
            ' picks its defaults from WhatIsMySendGroup.
            objProgramKey.SendConfiguration.SendGroup = strProgramKeySendGroup

            ' Setting Scan & Fax configuration
            CProgramKey.SetDefaultValue_ScanFax(objProgramKey)
        End Sub

        Public Shared Sub SetDefaultValue_ScanFax(ByVal objProgramKey As Address.CProgramKey)
            ' A new CProgramKey serves as a template. Its ScanConfiguration starts with
            ' construction values, and only the fields below are changed.
            Dim objProgramKeyNew As New Address.CProgramKey
            With objProgramKeyNew
                ' The group comes from the target key, not the template, so the target's send
                ' group decides which defaults apply.
                Select Case objProgramKey.WhatIsMySendGroup()
                    Case CEnumDefine.SendGroupType.Scan
                        .ScanConfiguration.FileFormat = "Jpeg"
                        .ScanConfiguration.OriginalImage.Type = "TextPrintedPhoto"

                        .ScanConfiguration.OriginalSize.Dimension.X = "30"
                        .ScanConfiguration.OriginalSize.Dimension.Y = "30"

                    ' Fax also sets Resolution to Fine, which the Scan branch leaves at the
                    ' template's value. Any group other than Scan or Fax sets nothing and gets the
                    ' template's untouched configuration.
                    Case CEnumDefine.SendGroupType.Fax
                        .ScanConfiguration.Resolution.Type = "Fine"
                        .ScanConfiguration.FileFormat = "Tiff"

                        .ScanConfiguration.OriginalImage.Type = "Text"
                        'KOP#31 - Original Image field of Fax application is 1 style that "Text"
                        .ScanConfiguration.OriginalSize.Dimension.X = "30"
                        .ScanConfiguration.OriginalSize.Dimension.Y = "30"

                End Select

                ' The target's entire ScanConfiguration is replaced, so any scan setting the key
                ' had before is dropped, not merged.
                objProgramKey.ScanConfiguration = .ScanConfiguration.Copy()
            End With
        End Sub

        ''' <summary>
        ''' Works out the flag that records the deletion, clears the name, then resets the key
        ''' through SettingDefault.
        ''' </summary>
        Public Shared Sub DeleteProgramKey(ByVal objProgramKey As Address.CProgramKey)
            With objProgramKey
                ' EditDefault and Invalid become Edit. Nomal, ImportInvalid and ImportEdit become
                ' Add. Any other flag, such as Add or Edit, is left as it is.
                Select Case .EditFlag

                    Case CEnumDefine.EEditFlag.EditDefault, _
                        CEnumDefine.EEditFlag.Invalid
                        .EditFlag = CEnumDefine.EEditFlag.Edit

                    Case CEnumDefine.EEditFlag.Nomal
                        .EditFlag = CEnumDefine.EEditFlag.Add

                    Case CEnumDefine.EEditFlag.ImportInvalid, _
                        CEnumDefine.EEditFlag.ImportEdit
                        .EditFlag = CEnumDefine.EEditFlag.Add
                End Select

                ' Clearing the name before SettingDefault matters, because SettingDefault saves
                ' and restores Name, so the deleted key ends up with an empty name.
                .Name = ""

                ' Setting default value
                SettingDefault(objProgramKey)
            End With
        End Sub

        ''' <summary>
        ''' Get special origin list items.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>KOP#88 - Create.</remarks>
        Public Shared Function GetSpecialOriginItemList(ByVal objProgramKey As Address.CProgramKey) As ArrayList
            ' MixedOrigin and ZFold are always offered, and LongOrigin is added only for the Fax
            ' group.
            Dim result As New ArrayList
            With result
                .Add(New CComboBoxListItem( _
                    "MixedOrigin", CResource.GetResource("SpacialOrigin_MixedOrigin", "", "")))

                .Add(New CComboBoxListItem( _
                    "ZFold", CResource.GetResource("SpacialOrigin_Zfold", "", "")))

                If objProgramKey.WhatIsMySendGroup = CEnumDefine.SendGroupType.Fax Then
                    .Add(New CComboBoxListItem( _
                            "LongOrigin", CResource.GetResource("SpacialOrigin_LongOrigin", "", "")))
                End If
            End With

            Return result
        End Function

    End Class
End Namespace
