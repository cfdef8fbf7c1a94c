' Edits a public-user access flag together with a set of per-function permissions shown as rows of
' a checked list, and reports every edit through one DataChanged event. SetData loads the flag and
' a permission setting into the widgets and keeps copies of both. GetData later writes either the
' edited widget values or, when the control is disabled, those saved copies back into the caller's
' setting object. GetValue flattens the current widget state into a comma-separated string, and
' GetText picks one of two caller strings by the check state. The checkbox state also decides
' whether the permission list can be edited.
Imports System.ComponentModel
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.GUI.UserComponent

Namespace MdiChild.AuthSetting.UserControl
Public Class UCtlPublicUser
    Public Event DataChanged(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Stored by InitControl and read only by GetText when the control is disabled.
    ''' </summary>
    Private myParameterInfo As CParameterInfo
    ''' <summary>
    ''' Snapshot taken by SetData and returned by GetData while the control is disabled, so a
    ''' disabled control hands back what it was given rather than what its widgets show.
    ''' </summary>
    Private myOriginalChecked As Boolean
    Private myAuthUserSetting As DataObject.Device.UserAuth.Parameter.CAuthUserSetting

#Region "プロパティ"

    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), _
    System.ComponentModel.Category("表示")> _
    Public Property TitleText() As String
        Get
            Return Me.chkData_Acs.Text
        End Get
        Set(ByVal Value As String)
            Me.chkData_Acs.Text = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), _
    System.ComponentModel.Category("表示")> _
    Public Property HelpText() As String
        Get
            Return Me.lblDetail.Text
        End Get
        Set(ByVal Value As String)
            Me.lblDetail.Text = Value
        End Set
    End Property

#End Region

#Region "メソッド"
    ''' <summary>
    ''' 文字列の取得
    ''' </summary>
    ''' <param name="_CheckedValue">チェックONの場合の値</param>
    ''' <param name="_UnCheckedValue">チェックOFFの場合の値</param>
    ''' <returns>設定文字列</returns>
    Public Function GetText(ByVal _CheckedValue As String, ByVal _UnCheckedValue As String) As String
        ' When the control is disabled, the check state is ignored and the not-set message is
        ' returned instead. This branch needs InitControl to have stored the parameter info first.
        If Me.Enabled = True Then
            If Me.chkData_Acs.Checked = True Then
                Return _CheckedValue
            Else
                Return _UnCheckedValue
            End If
        Else
            Return myParameterInfo.GetNoSettingMessage
        End If
    End Function

    Public Function CreateValueList(ByVal blnEnablePublicUser As Boolean, ByVal blnEnableColorPrint As Boolean, ByVal blnEnableBwPrint As Boolean, ByVal blnEnableCopy As Boolean, ByVal blnEnableScan As Boolean, ByVal blnEnableFaxSend As Boolean, ByVal blnEnableBox As Boolean, ByVal blnEnablePrint As Boolean, ByVal blnEnablePrintSend As Boolean, ByVal blnEnableColorSend As Boolean) As String
        ' Each Boolean joins as its string form, so the result is always ten True/False fields in
        ' this fixed order. For example, only the flag and copy set gives
        ' "True,False,False,True,False,False,False,False,False,False".
        Return blnEnablePublicUser & "," & _
                blnEnableColorPrint & "," & _
                blnEnableBwPrint & "," & _
                blnEnableCopy & "," & _
                blnEnableScan & "," & _
                blnEnableFaxSend & "," & _
                blnEnableBox & "," & _
                blnEnablePrint & "," & _
                blnEnablePrintSend & "," & _
                blnEnableColorSend
    End Function

    Public Function GetValue() As String
        With Me.clbFunctionPermission
            ' Reads the live widget states even when the control is disabled, unlike GetData. The
            ' arguments must stay in the same order as CreateValueList's parameters.
            Return CreateValueList(Me.chkData_Acs.Checked, .GetChecked("ListColumn_ColorEnabled"), .GetChecked("ListColumn_BwEnabled"), .GetChecked("ListColumn_CopyEnabled"), .GetChecked("ListColumn_ScanEnabled"), .GetChecked("ListColumn_FaxEnabled"), .GetChecked("ListColumn_BoxEnabled"), .GetChecked("ListColumn_PrintEnabled"), .GetChecked("ListColumn_PrinterSendEnabled"), .GetChecked("ListColumn_ColorSendEnabled"))
        End With
    End Function

    ''' <summary>
    ''' データの設定
    ''' </summary>
    ''' <param name="_Checked">チェックマーク</param>
    ''' <param name="_AuthUserSetting">ファンクション許可設定</param>
    ''' <param name="_Enabled">有効/無効</param>
    Public Sub SetData(ByVal _Checked As Boolean, ByVal _AuthUserSetting As DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal _Enabled As Boolean)

        Me.Enabled = _Enabled
        ' Changing Checked raises CheckedChanged, so loading a value that differs from the current
        ' one also raises DataChanged.
        Me.chkData_Acs.Checked = _Checked

        With Me.clbFunctionPermission
            ' The nine row writes sit between BeginUpdate and EndUpdate, which must stay paired.
            .BeginUpdate()
            .SetData("ListColumn_ColorEnabled", _AuthUserSetting.ColorPrint.IsPrint)
            .SetData("ListColumn_BwEnabled", _AuthUserSetting.BwPrint.IsPrint)
            .SetData("ListColumn_CopyEnabled", _AuthUserSetting.FunctionLimit.IsEnableCopy)
            .SetData("ListColumn_ScanEnabled", _AuthUserSetting.FunctionLimit.IsEnableScan)
            .SetData("ListColumn_FaxEnabled", _AuthUserSetting.FunctionLimit.IsEnableFaxSend)
            .SetData("ListColumn_BoxEnabled", _AuthUserSetting.FunctionLimit.IsEnableBox)
            .SetData("ListColumn_PrintEnabled", _AuthUserSetting.FunctionLimit.IsEnablePrint)
            .SetData("ListColumn_PrinterSendEnabled", _AuthUserSetting.FunctionLimit.IsEnablePrintSend)
            .SetData("ListColumn_ColorSendEnabled", _AuthUserSetting.ColorSend.IsSend)
            ' The list is editable only while the public-user box is checked, the same rule the
            ' CheckedChanged handler applies.
            .Enabled = _Checked
            .EndUpdate()
        End With

        'オリジナルへの書き戻し用に保存
        myOriginalChecked = _Checked
        ' The Copy result, not the caller's object, becomes the snapshot used by GetData's
        ' disabled branch.
        myAuthUserSetting = _AuthUserSetting.Copy

    End Sub

    ''' <summary>
    ''' データの取得
    ''' </summary>
    ''' <param name="_Checked">チェックマーク</param>
    ''' <param name="_AuthUserSetting">ファンクション許可設定</param>
    Public Sub GetData(ByRef _Checked As Boolean, ByRef _AuthUserSetting As DataObject.Device.UserAuth.Parameter.CAuthUserSetting)
        ' The enabled branch writes each row's state into the passed setting's sub-objects. The
        ' disabled branch replaces four sub-objects with copies from the snapshot. Either way,
        ' only members of _AuthUserSetting are changed, so the caller must pass an existing
        ' instance.
        If Me.Enabled = True Then
            _Checked = Me.chkData_Acs.Checked

            With Me.clbFunctionPermission
                .GetData("ListColumn_ColorEnabled", _AuthUserSetting.ColorPrint.IsPrint)
                .GetData("ListColumn_BwEnabled", _AuthUserSetting.BwPrint.IsPrint)
                .GetData("ListColumn_CopyEnabled", _AuthUserSetting.FunctionLimit.IsEnableCopy)
                .GetData("ListColumn_ScanEnabled", _AuthUserSetting.FunctionLimit.IsEnableScan)
                .GetData("ListColumn_FaxEnabled", _AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                .GetData("ListColumn_BoxEnabled", _AuthUserSetting.FunctionLimit.IsEnableBox)
                .GetData("ListColumn_PrintEnabled", _AuthUserSetting.FunctionLimit.IsEnablePrint)
                .GetData("ListColumn_PrinterSendEnabled", _AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                .GetData("ListColumn_ColorSendEnabled", _AuthUserSetting.ColorSend.IsSend)
            End With

        Else
            ' Copies are handed out so that the caller never receives the snapshot's own
            ' sub-objects.
            _Checked = myOriginalChecked
            With _AuthUserSetting
                .ColorPrint = myAuthUserSetting.ColorPrint.Copy
                .BwPrint = myAuthUserSetting.BwPrint.Copy
                .FunctionLimit = myAuthUserSetting.FunctionLimit.Copy
                .ColorSend = myAuthUserSetting.ColorSend.Copy
            End With
        End If
    End Sub

    ''' <summary>
    ''' 初期設定
    ''' </summary>
    ''' <param name="objToolTip">ツールチップ</param>
    ''' <param name="objParameterInfo">パラメータ情報クラス</param>
    Public Sub InitControl(ByRef objToolTip As ToolTip, _
                           ByVal objParameterInfo As CParameterInfo)

        Me.myParameterInfo = objParameterInfo
        CCheckBox.InitControl(chkData_Acs, objToolTip)
        ' The list receives the same parameter info object that is kept here for GetText.
        Me.clbFunctionPermission.InitControl(objParameterInfo)
    End Sub

#End Region

#Region "イベント処理"
    Private Sub chkData_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkData_Acs.CheckedChanged
        ' Keeps the list's enabled state in step with the checkbox before notifying listeners.
        Me.clbFunctionPermission.Enabled = Me.chkData_Acs.Checked
        RaiseEvent DataChanged(Me, e)
    End Sub

    Private Sub clbFunctionPermission_DataChanged(ByVal sender As Object, ByVal e As EventArgs) Handles clbFunctionPermission.DataChanged
        ' Re-raised with Me as the sender, so listeners see this control rather than the inner
        ' list.
        RaiseEvent DataChanged(Me, e)
    End Sub

#End Region

End Class
End Namespace
