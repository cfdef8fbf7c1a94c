' Validates and applies print-count limits for the total, color and BW counters of track or user
' entries, using three checkbox and combo box pairs on a form. SetControls must run first: it
' keeps the controls, derives each counter's maximum limit, and writes the range labels and input
' lengths. Varidator then checks the checked inputs in total, color, BW order and records where
' the first error lies. SettingValue*, CalculationMethod and SettingOffToOn are set from outside,
' and the Update methods then recompute each entry's limits, clamped to the maximums SetControls
' stored. The counter-clear methods only mark an entry for clearing.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Define.Objects.Auth
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Define.ShareInfo

Namespace Setting.Authentication

Public Class CResultCounterLimitSetting

#Region "定数(Const)"
#End Region
#Region "列挙体(Enum)"
    ''' <summary>
    ''' Varidator reports TotalChecked when no box is checked and the Limit value of the first
    ''' failing counter otherwise; NoError is only the initial value.
    ''' </summary>
    Enum ErrorPositionType
        NoError
        TotalChecked
        ColorChecked
        BwChecked
        TotalLimit
        ColorLimit
        BwLimit
    End Enum
    Enum TargetType
        SelectedItem
        AllItem
    End Enum
    ''' <summary>
    ''' Chooses what SetLimitSetting adds the setting value to: the entry's current counter or its
    ''' current limit value.
    ''' </summary>
    Enum CalculationMethodType
        AddCounterValue
        AddOriginalLimitValue
    End Enum
#End Region
#Region "変数(Field)"
    ''' <summary>
    ''' Maximum limits from GetMax, stored by SetControls; Varidator uses them as the upper input
    ''' bound and SetLimitSetting as the clamp, so both see 0 if SetControls has not run.
    ''' </summary>
    Private myLimitMaxTotal As Integer
    Private myLimitMaxColor As Integer
    Private myLimitMaxBw As Integer
    ''' <summary>
    ''' Kept by SetControls and read only by Varidator through IsChecked and VaridatorItem; the
    ''' Update methods do not use the controls.
    ''' </summary>
    Private myComboTotal As ComboBox
    Private myComboColor As ComboBox
    Private myComboBw As ComboBox
    Private myCheckTotal As CheckBox
    Private myCheckColor As CheckBox
    Private myCheckBw As CheckBox

    ''' <summary>
    ''' Written only when Varidator returns a message key, so after a later passing check it still
    ''' holds the old position; read it only after a non-empty result.
    ''' </summary>
    Private myErrorPosition As ErrorPositionType = ErrorPositionType.NoError

    Private myTarget As TargetType = TargetType.AllItem
    Private myCalculationMethod As CalculationMethodType = CalculationMethodType.AddCounterValue
    ''' <summary>
    ''' Amounts to add per counter; the Update methods apply only values above 0, so the default -1
    ''' leaves that counter's limit untouched.
    ''' </summary>
    Private mySettingValueTotal As Integer = -1
    Private mySettingValueColor As Integer = -1
    Private mySettingValueBw As Integer = -1
    ' チェックボックスのOFF⇒ONフラグ true=何も設定されていないものを追加する
    Private mySettingOffToOn As Boolean = False
#End Region
#Region "プロパティ(Property)"
    ''' <summary>
    ''' エラー表示領域
    ''' </summary>
    Public ReadOnly Property ErrorPosition As ErrorPositionType
        Get
            Return myErrorPosition
        End Get
    End Property

    ''' <summary>
    ''' 設定対象
    ''' </summary>
    Public Property Target As TargetType
        Get
            Return myTarget
        End Get
        Set(ByVal value As TargetType)
            myTarget = value
        End Set
    End Property

    ''' <summary>
    ''' 計算方法
    ''' </summary>
    Public Property CalculationMethod As CalculationMethodType
        Get
            Return myCalculationMethod
        End Get
        Set(ByVal value As CalculationMethodType)
            myCalculationMethod = value
        End Set
    End Property

    ''' <summary>
    ''' 設定値(集計)
    ''' </summary>
    Public Property SettingValueTotal As Integer
        Get
            Return mySettingValueTotal
        End Get
        Set(ByVal value As Integer)
            mySettingValueTotal = value
        End Set
    End Property

    ''' <summary>
    ''' 設定値(ｶﾗｰ)
    ''' </summary>
    Public Property SettingValueColor As Integer
        Get
            Return mySettingValueColor
        End Get
        Set(ByVal value As Integer)
            mySettingValueColor = value
        End Set
    End Property

    ''' <summary>
    ''' 設定値(BW)
    ''' </summary>
    Public Property SettingValueBw As Integer
        Get
            Return mySettingValueBw
        End Get
        Set(ByVal value As Integer)
            mySettingValueBw = value
        End Set
    End Property

    ''' <summary>
    ''' Acts in the Update methods only when an entry has none of its three limits on; then each
    ''' counter with a setting value above 0 gets its limit switched on.
    ''' </summary>
    Public Property SettingOffToOn As Boolean
        Get
            Return mySettingOffToOn
        End Get
        Set(ByVal value As Boolean)
            mySettingOffToOn = value
        End Set
    End Property

    Private myDataCount As Integer
    Public Property DataCount As Integer
        Get
            Return myDataCount
        End Get
        Set(value As Integer)
            myDataCount = value
        End Set
    End Property

    Private mySelectedItemCount As Integer
    Public Property SelectedItemCount As Integer
        Get
            Return mySelectedItemCount
        End Get
        Set(value As Integer)
            mySelectedItemCount = value
        End Set
    End Property

    Private myTotalSettingItemCount As Integer
    Public Property TotalSettingItemCount As Integer
        Get
            Return myTotalSettingItemCount
        End Get
        Set(value As Integer)
            myTotalSettingItemCount = value
        End Set
    End Property

    Private myColorSettingItemCount As Integer
    Public Property ColorSettingItemCount As Integer
        Get
            Return myColorSettingItemCount
        End Get
        Set(value As Integer)
            myColorSettingItemCount = value
        End Set
    End Property

    Private myBwSettingItemCount As Integer
    Public Property BwSettingItemCount As Integer
        Get
            Return myBwSettingItemCount
        End Get
        Set(value As Integer)
            myBwSettingItemCount = value
        End Set
    End Property
#End Region
#Region "メソッド(Method)"

    ''' <summary>
    ''' Must run before Varidator and the Update methods. With a maximum of 99999 the label reads
    ''' "(1-99999)", and each combo box accepts no more characters than its definition's MaxLength.
    ''' </summary>
    Public Sub SetControls(ByVal objComboTotal As ComboBox, _
                           ByVal objCheckTotal As CheckBox, ByVal objLabelTotal As Label, _
                           ByVal objComboColor As ComboBox, _
                           ByVal objCheckColor As CheckBox, ByVal objLabelColor As Label, _
                           ByVal objComboBw As ComboBox, _
                           ByVal objCheckBw As CheckBox, ByVal objLabelbw As Label, _
                           ByVal objTrackSetting As CTrackSetting)

        myComboTotal = objComboTotal
        myComboColor = objComboColor
        myComboBw = objComboBw

        myCheckTotal = objCheckTotal
        myCheckColor = objCheckColor
        myCheckBw = objCheckBw

        myLimitMaxTotal = GetMax(objTrackSetting.TotalPrint.Limit)
        myLimitMaxColor = GetMax(objTrackSetting.ColorPrint.Limit)
        myLimitMaxBw = GetMax(objTrackSetting.BwPrint.Limit)

        objLabelTotal.Text = "(1-" + myLimitMaxTotal.ToString + ")"
        objLabelColor.Text = "(1-" + myLimitMaxColor.ToString + ")"
        objLabelbw.Text = "(1-" + myLimitMaxBw.ToString + ")"

        objComboTotal.MaxLength = objTrackSetting.TotalPrint.Limit.MaxLength
        objComboColor.MaxLength = objTrackSetting.ColorPrint.Limit.MaxLength
        objComboBw.MaxLength = objTrackSetting.BwPrint.Limit.MaxLength

    End Sub

    ''' <summary>
    ''' Same steps as the track overload, taking the maximums and lengths from a user's
    ''' authentication setting definitions.
    ''' </summary>
    Public Sub SetControls(ByVal objComboTotal As ComboBox, _
                           ByVal objCheckTotal As CheckBox, ByVal objLabelTotal As Label, _
                           ByVal objComboColor As ComboBox, _
                           ByVal objCheckColor As CheckBox, ByVal objLabelColor As Label, _
                           ByVal objComboBw As ComboBox, _
                           ByVal objCheckBw As CheckBox, ByVal objLabelbw As Label, _
                           ByVal objAuthUserSetting As CAuthUserSetting)

        myComboTotal = objComboTotal
        myComboColor = objComboColor
        myComboBw = objComboBw

        myCheckTotal = objCheckTotal
        myCheckColor = objCheckColor
        myCheckBw = objCheckBw

        myLimitMaxTotal = GetMax(objAuthUserSetting.TotalPrint.Limit)
        myLimitMaxColor = GetMax(objAuthUserSetting.ColorPrint.Limit)
        myLimitMaxBw = GetMax(objAuthUserSetting.BwPrint.Limit)

        objLabelTotal.Text = "(1-" + myLimitMaxTotal.ToString + ")"
        objLabelColor.Text = "(1-" + myLimitMaxColor.ToString + ")"
        objLabelbw.Text = "(1-" + myLimitMaxBw.ToString + ")"

        objComboTotal.MaxLength = objAuthUserSetting.TotalPrint.Limit.MaxLength
        objComboColor.MaxLength = objAuthUserSetting.ColorPrint.Limit.MaxLength
        objComboBw.MaxLength = objAuthUserSetting.BwPrint.Limit.MaxLength

    End Sub

    ''' <summary>
    ''' Uses Max when it is numeric; otherwise builds the largest number with MaxLength digits,
    ''' which converts implicitly to Integer, e.g. MaxLength 5 gives "99999" and so 99999. With
    ''' neither numeric the maximum is 0.
    ''' </summary>
    Private Function GetMax(ByVal objDefineItem As CDefineItem) As Integer

        If IsNumeric(objDefineItem.Max) Then
            Return objDefineItem.Max
        Else
            If IsNumeric(objDefineItem.MaxLength) Then
                Return "".PadLeft(objDefineItem.MaxLength, "9")
            Else
                Return 0
            End If
        End If

    End Function

    ''' <summary>
    ''' Returns an empty string when every checked input passes, otherwise the key of the first
    ''' failure in total, color, BW order; unchecked inputs are never validated, so their combo text
    ''' may hold anything.
    ''' </summary>
    Public Function Varidator() As String

        Dim strErrorMessageKey As String = ""

        '対象項目が一つも選択されていないかチェック
        If IsChecked(myCheckTotal) = False And _
           IsChecked(myCheckColor) = False And _
           IsChecked(myCheckBw) = False Then

            ' This runs before any combo text is read, and the error is placed on the total
            ' position.
            myErrorPosition = ErrorPositionType.TotalChecked
            Return "Message_NoChecked"

        End If

        '集計
        strErrorMessageKey = VaridatorItem(myComboTotal, myCheckTotal, myLimitMaxTotal)
        If strErrorMessageKey <> "" Then
            myErrorPosition = ErrorPositionType.TotalLimit
            Return strErrorMessageKey
        End If

        'カラー
        strErrorMessageKey = VaridatorItem(myComboColor, myCheckColor, myLimitMaxColor)
        If strErrorMessageKey <> "" Then
            myErrorPosition = ErrorPositionType.ColorLimit
            Return strErrorMessageKey
        End If

        'ﾓﾉｸﾛ
        strErrorMessageKey = VaridatorItem(myComboBw, myCheckBw, myLimitMaxBw)
        If strErrorMessageKey <> "" Then
            myErrorPosition = ErrorPositionType.BwLimit
            Return strErrorMessageKey
        End If

        Return strErrorMessageKey

    End Function

    ''' <summary>
    ''' Only Checked counts; an Indeterminate checkbox is treated as unchecked, so its input is
    ''' skipped and it does not satisfy the at-least-one check in Varidator.
    ''' </summary>
    Private Function IsChecked(ByVal objCheckBox As CheckBox) As Boolean

        Select Case objCheckBox.CheckState
            Case CheckState.Checked
                Return True
        End Select
        Return False

    End Function

    ''' <summary>
    ''' Returns an empty string for an unchecked item. For a checked one, non-numeric text, any
    ''' minus sign, or a value outside 1 to the maximum each give a key; e.g. with maximum 99999,
    ''' "100000" fails on length and "0" on the lower bound.
    ''' </summary>
    Private Function VaridatorItem(ByVal objCombo As ComboBox, ByVal objCheck As CheckBox, ByVal intLimitMax As Integer) As String

        If IsChecked(objCheck) = True Then
            If IsNumeric(objCombo.Text) = False Then
                Return "Message_NoNumeric"
            Else
                If InStr(objCombo.Text, "-") <> 0 Then
                    Return "Message_CannotInputMinus"
                End If

                ' The digit-count comparison runs before CInt, so text longer than the maximum is
                ' rejected without being converted, where a long enough string would overflow
                ' Integer and throw.
                If Len(objCombo.Text) > Len(intLimitMax.ToString) Then
                    Return "Message_Limit_Over"

                ElseIf CInt(objCombo.Text) > intLimitMax Or _
                           CInt(objCombo.Text) < 1 Then
                    Return "Message_Limit_Over"
                End If
            End If
        End If
        Return ""

    End Function

    ''' <summary>
    ''' Applies the stored setting values to one track entry's total, color and BW limits through
    ''' SetLimitSetting, using the entry's track counters as the counter base.
    ''' </summary>
    Public Sub UpdateLimitSettingTrack(ByVal objTrackInfo As CTrackInfo)

        '登録状態ではなくなっていたら情報更新は行わない（抜ける）
        With objTrackInfo
            If Not .IsEntry = True Then
                Return
            End If

            Dim blnTotalEdited As Boolean = False
            Dim blnColorEdited As Boolean = False
            Dim blnBwEdited As Boolean = False

            With .TrackSetting
                ' Computed once before any counter is updated, so switching on the total limit
                ' below does not stop color and BW from being switched on in the same pass. It is
                ' True only when the flag is set and none of the three limits is on yet.
                Dim blnSettingOffToOn As Boolean = mySettingOffToOn And _
                                                   Not (.TotalPrint.IsLimitOn Or _
                                                        .ColorPrint.IsLimitOn Or _
                                                        .BwPrint.IsLimitOn)

                If mySettingValueTotal > 0 Then
                    blnTotalEdited = SetLimitSetting(.TotalPrint.IsLimitOn, .TotalPrint.Limit, _
                                                     mySettingValueTotal, _
                                                     .TotalPrint.LimitValue, _
                                                     objTrackInfo.TrackCounter.TotalCounter, _
                                                     myLimitMaxTotal, blnSettingOffToOn)
                End If

                If mySettingValueColor > 0 Then
                    blnColorEdited = SetLimitSetting(.ColorPrint.IsLimitOn, .ColorPrint.Limit, _
                                                     mySettingValueColor, _
                                                     .ColorPrint.LimitValue, _
                                                     objTrackInfo.TrackCounter.ColorCounter, _
                                                     myLimitMaxColor, blnSettingOffToOn)
                End If

                If mySettingValueBw > 0 Then
                    blnBwEdited = SetLimitSetting(.BwPrint.IsLimitOn, .BwPrint.Limit, _
                                                     mySettingValueBw, _
                                                     .BwPrint.LimitValue, _
                                                     objTrackInfo.TrackCounter.BwCounter, _
                                                     myLimitMaxBw, blnSettingOffToOn)
                End If
            End With

            ' When any limit was rewritten, an Edited flag is set back to None; other flag values
            ' are kept.
            If (blnTotalEdited Or blnColorEdited Or blnBwEdited) = True Then
                If .EditFlag = EEditFlag.Edited Then
                    .EditFlag = EEditFlag.None
                End If
            End If

        End With

    End Sub

    ''' <summary>
    ''' Same steps as UpdateLimitSettingTrack for a user entry, using its authentication setting and
    ''' authentication counters.
    ''' </summary>
    Public Sub UpdateLimitSettingUser(ByVal objUserInfo As CUserInfo)

        '登録状態ではなくなっていたら情報更新は行わない（抜ける）
        With objUserInfo
            If Not .IsEntry = True Then
                Return
            End If

            Dim blnTotalEdited As Boolean = False
            Dim blnColorEdited As Boolean = False
            Dim blnBwEdited As Boolean = False

            With .AuthUserSetting
                Dim blnSettingOffToOn As Boolean = mySettingOffToOn And _
                                                   Not (.TotalPrint.IsLimitOn Or _
                                                        .ColorPrint.IsLimitOn Or _
                                                        .BwPrint.IsLimitOn)

                If mySettingValueTotal > 0 Then
                    blnTotalEdited = SetLimitSetting(.TotalPrint.IsLimitOn, .TotalPrint.Limit, _
                                                     mySettingValueTotal, _
                                                     .TotalPrint.LimitValue, _
                                                     objUserInfo.AuthCounter.TotalCounter, _
                                                     myLimitMaxTotal, blnSettingOffToOn)
                End If

                If mySettingValueColor > 0 Then
                    blnColorEdited = SetLimitSetting(.ColorPrint.IsLimitOn, .ColorPrint.Limit, _
                                                     mySettingValueColor, _
                                                     .ColorPrint.LimitValue, _
                                                     objUserInfo.AuthCounter.ColorCounter, _
                                                     myLimitMaxColor, blnSettingOffToOn)
                End If

                If mySettingValueBw > 0 Then
                    blnBwEdited = SetLimitSetting(.BwPrint.IsLimitOn, .BwPrint.Limit, _
                                                     mySettingValueBw, _
                                                     .BwPrint.LimitValue, _
                                                     objUserInfo.AuthCounter.BwCounter, _
                                                     myLimitMaxBw, blnSettingOffToOn)
                End If
            End With

            If (blnTotalEdited Or blnColorEdited Or blnBwEdited) = True Then
                If .EditFlag = EEditFlag.Edited Then
                    .EditFlag = EEditFlag.None
                End If
            End If

        End With

    End Sub

    ''' <summary>
    ''' blnLimitOn and strLimit are passed ByRef so the entry's limit switch and limit text are
    ''' written back. Returns True only when the limit text was written.
    ''' </summary>
    Private Function SetLimitSetting(ByRef blnLimitOn As Boolean, ByRef strLimit As String,
                                     ByVal intSettingValue As Integer,
                                     ByVal intOriginalLimitValue As Integer,
                                     ByVal intOriginalCounterValue As Integer,
                                     ByVal intMaxLimitValue As Integer,
                                     ByVal blnSettingOffToOn As Boolean) As Boolean

        Dim intLimit As Integer
        Dim blnReturn As Boolean = False

        intLimit = 0
        ' E.g. with AddCounterValue, counter 120 plus setting 50 gives 170; with
        ' AddOriginalLimitValue, limit value 99990 plus 50 is 100040, which the clamp below cuts
        ' to a 99999 maximum.
        Select Case myCalculationMethod
            Case CalculationMethodType.AddCounterValue
                intLimit = intOriginalCounterValue + intSettingValue
            Case CalculationMethodType.AddOriginalLimitValue
                intLimit = intOriginalLimitValue + intSettingValue
        End Select

        ' Keeps the result in the same 1-to-maximum range Varidator enforces on input; any result
        ' below 1 becomes 1.
        If intLimit > intMaxLimitValue Then
            intLimit = intMaxLimitValue
        ElseIf intLimit < 1 Then
            intLimit = 1
        End If

        ' An enabled limit is always overwritten; a disabled one is only switched on in the
        ' off-to-on case, otherwise nothing changes and False is returned.
        If blnLimitOn = True Then
            strLimit = intLimit.ToString
            blnReturn = True

        Else
            If blnSettingOffToOn = True Then
                ' チェックONの設定です
                ' 集計上限値のチェックを「OFF⇒ON」し、かつ上限値の設定がない場合
                blnLimitOn = True
                strLimit = intLimit.ToString
                blnReturn = True

            End If

        End If

        Return blnReturn

    End Function

    ''' <summary>
    ''' Marks a registered track entry for a counter clear and, as the limit update does, sets an
    ''' Edited flag back to None; its limits are not changed here.
    ''' </summary>
    Public Sub UpdateCounterClearSettingTrack(objTrackInfo As CTrackInfo)

        '登録状態ではなくなっていたら情報更新は行わない（抜ける）
        With objTrackInfo
            If Not .IsEntry = True Then
                Return
            End If

            .IsExecuteCounterClear = True
            If .EditFlag = EEditFlag.Edited Then
                .EditFlag = EEditFlag.None
            End If
        End With

    End Sub

    ''' <summary>
    ''' Same steps as the track version, for a user entry.
    ''' </summary>
    Public Sub UpdateCounterClearSettingUser(objUserInfo As CUserInfo)

        '登録状態ではなくなっていたら情報更新は行わない（抜ける）
        With objUserInfo
            If Not .IsEntry = True Then
                Return
            End If

            .IsExecuteCounterClear = True
            If .EditFlag = EEditFlag.Edited Then
                .EditFlag = EEditFlag.None
            End If
        End With

    End Sub
#End Region

End Class

End Namespace
