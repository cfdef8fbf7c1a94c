' Presents a print-limit editor made of three child limit controls, for total, color and
' black-and-white printing, plus an edit check box and a clear-counter check box. InitControl
' prepares the children from a definition object. SetData then loads the current settings,
' counters, original settings and a CLimitSetting into them, and GetData writes the user's choices
' back into the same kinds of objects. Each of these methods has one overload for CTrackSetting
' and one for CAuthUserSetting, with matching bodies. The edit box's state enables or disables all
' three children, and the children's CheckedChanged events keep total apart from color and
' black-and-white.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace Setting.Authentication.UserControl
Public Class UCtlLimitSettingAll

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Each label property reads or writes the Text of one label directly; LabelLimitValue maps to
    ''' lblCurrentMaxValue, not lblMaxValue.
    ''' </summary>
    Public Property LabelLimitValue() As String
        Get
            Return lblCurrentMaxValue.Text
        End Get
        Set(ByVal Value As String)
            lblCurrentMaxValue.Text = Value
        End Set
    End Property
    Public Property LabelLimitSetting() As String
        Get
            Return lblMaxValue.Text
        End Get
        Set(ByVal Value As String)
            lblMaxValue.Text = Value
        End Set
    End Property
    Public Property LabelCounterValue() As String
        Get
            Return lblCounterValue.Text
        End Get
        Set(ByVal Value As String)
            lblCounterValue.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' These three properties return the child controls themselves, so a caller can change a child
    ''' directly, outside SetData and GetData.
    ''' </summary>
    Public ReadOnly Property ControlTotalSetting() As UCtlLimitSetting
        Get
            Return ctlTotal
        End Get
    End Property
    Public ReadOnly Property ControlColorSetting() As UCtlLimitSetting
        Get
            Return ctlColor
        End Get
    End Property
    Public ReadOnly Property ControlBwSetting() As UCtlLimitSetting
        Get
            Return ctlBw
        End Get
    End Property
    ''' <summary>
    ''' Each child gets six values: the current on flag and limit, the running counter, its
    ''' CLimitSetting entry, and the original on flag and limit. The counter and limit entry come
    ''' from objTrackCounter and objLimitSetting, and the rest come from the two CTrackSetting
    ''' objects.
    ''' </summary>
    Public Overloads Sub SetData(ByVal objTrackSetting As CTrackSetting, _
                                 ByVal objTrackCounter As CTrackCounter, _
                                 ByVal blnClearCounter As Boolean, _
                                 ByVal objTrackSettingOriginal As CTrackSetting, _
                                 ByVal objLimitSetting As Parameter.CLimitSetting)

        ctlTotal.SetData(objTrackSetting.TotalPrint.IsLimitOn, _
                         objTrackSetting.TotalPrint.Limit, _
                         objTrackCounter.TotalCounter, _
                         objLimitSetting.TotalLimit, _
                         objTrackSettingOriginal.TotalPrint.IsLimitOn, _
                         objTrackSettingOriginal.TotalPrint.Limit)
        ctlColor.SetData(objTrackSetting.ColorPrint.IsLimitOn, _
                         objTrackSetting.ColorPrint.Limit, _
                         objTrackCounter.ColorCounter, _
                         objLimitSetting.ColorLimit, _
                         objTrackSettingOriginal.ColorPrint.IsLimitOn, _
                         objTrackSettingOriginal.ColorPrint.Limit)
        ctlBw.SetData(objTrackSetting.BwPrint.IsLimitOn, _
                         objTrackSetting.BwPrint.Limit, _
                         objTrackCounter.BwCounter, _
                         objLimitSetting.BwLimit, _
                         objTrackSettingOriginal.BwPrint.IsLimitOn, _
                         objTrackSettingOriginal.BwPrint.Limit)
        ' An indeterminate clear-counter state in objLimitSetting takes priority over
        ' blnClearCounter. Otherwise assigning Checked sets the box to plain Checked or Unchecked.
        If objLimitSetting.ClearCounterCheck.CheckState = CheckState.Indeterminate Then
            chkClearCounter_Acs.CheckState = CheckState.Indeterminate
        Else
            chkClearCounter_Acs.Checked = blnClearCounter
        End If
        ' When objLimitSetting.Equals is True, the edit box is forced on and hidden, so the user
        ' cannot clear it and GetData takes the edited branch. Otherwise it starts unchecked and
        ' visible, and the user must tick it before the children become editable.
        If objLimitSetting.Equals Then
            With chkEdit_Acs
                .CheckState = CheckState.Checked
                .Visible = False
            End With
        Else
            With chkEdit_Acs
                .CheckState = CheckState.Unchecked
                .Visible = True
            End With
        End If
        ' Changing chkEdit_Acs above raises CheckedChanged only if its state actually changed.
        ' This explicit call makes sure the children's Enabled state matches the box even when it
        ' did not change.
        Me.SetEnabled()
    End Sub
    ''' <summary>
    ''' Same loading steps as the CTrackSetting overload, taking values from CAuthUserSetting and
    ''' CAuthCounter instead.
    ''' </summary>
    Public Overloads Sub SetData(ByVal objUserSetting As CAuthUserSetting, _
                                 ByVal objUserCounter As CAuthCounter, _
                                 ByVal blnClearCounter As Boolean, _
                                 ByVal objUserSettingOriginal As CAuthUserSetting, _
                                 ByVal objLimitSetting As Parameter.CLimitSetting)

        ctlTotal.SetData(objUserSetting.TotalPrint.IsLimitOn, _
                         objUserSetting.TotalPrint.Limit, _
                         objUserCounter.TotalCounter, _
                         objLimitSetting.TotalLimit, _
                         objUserSettingOriginal.TotalPrint.IsLimitOn, _
                         objUserSettingOriginal.TotalPrint.Limit)
        ctlColor.SetData(objUserSetting.ColorPrint.IsLimitOn, _
                         objUserSetting.ColorPrint.Limit, _
                         objUserCounter.ColorCounter, _
                         objLimitSetting.ColorLimit, _
                         objUserSettingOriginal.ColorPrint.IsLimitOn, _
                         objUserSettingOriginal.ColorPrint.Limit)
        ctlBw.SetData(objUserSetting.BwPrint.IsLimitOn, _
                         objUserSetting.BwPrint.Limit, _
                         objUserCounter.BwCounter, _
                         objLimitSetting.BwLimit, _
                         objUserSettingOriginal.BwPrint.IsLimitOn, _
                         objUserSettingOriginal.BwPrint.Limit)
        If objLimitSetting.ClearCounterCheck.CheckState = CheckState.Indeterminate Then
            chkClearCounter_Acs.CheckState = CheckState.Indeterminate
        Else
            chkClearCounter_Acs.Checked = blnClearCounter
        End If
        If objLimitSetting.Equals Then
            With chkEdit_Acs
                .CheckState = CheckState.Checked
                .Visible = False
            End With
        Else
            With chkEdit_Acs
                .CheckState = CheckState.Unchecked
                .Visible = True
            End With
        End If
        Me.SetEnabled()
    End Sub
    ''' <summary>
    ''' The caller's objects are filled from the controls' current state. CheckIndeterminate can
    ''' then turn off any limit whose child box was left indeterminate.
    ''' </summary>
    Public Overloads Sub GetData(ByRef objTrackSetting As CTrackSetting, _
                                 ByRef blnClearCounter As Boolean, _
                                 ByRef objLimitSetting As Parameter.CLimitSetting)

        ' In the edited branch, each child's GetData receives the category's on flag, limit and
        ' matching CLimitSetting entry to fill.
        If chkEdit_Acs.CheckState = CheckState.Checked Then
            With objTrackSetting
                ctlTotal.GetData(.TotalPrint.IsLimitOn, .TotalPrint.Limit, objLimitSetting.TotalLimit)
                ctlColor.GetData(.ColorPrint.IsLimitOn, .ColorPrint.Limit, objLimitSetting.ColorLimit)
                ctlBw.GetData(.BwPrint.IsLimitOn, .BwPrint.Limit, objLimitSetting.BwLimit)
            End With
            objLimitSetting.ExecuteLimitSetting = True
        Else
            ' In the unedited branch all three limits are switched off, Limit values are left
            ' untouched, and ExecuteLimitSetting tells the caller not to apply limits.
            With objTrackSetting
                .TotalPrint.IsLimitOn = False
                .ColorPrint.IsLimitOn = False
                .BwPrint.IsLimitOn = False
            End With
            objLimitSetting.ExecuteLimitSetting = False
        End If

        With chkClearCounter_Acs
            objLimitSetting.ClearCounterCheck.CheckState = .CheckState
            ' CheckBox.Checked is also True when the state is Indeterminate. For example, an
            ' indeterminate box gives blnClearCounter = True but ExecuteCounterSetting = False, so
            ' callers should test ExecuteCounterSetting first.
            blnClearCounter = .Checked
            If .CheckState = CheckState.Indeterminate Then
                objLimitSetting.ExecuteCounterSetting = False
            Else
                objLimitSetting.ExecuteCounterSetting = True
            End If
        End With

    End Sub
    ''' <summary>
    ''' Same steps as the CTrackSetting overload, writing into a CAuthUserSetting.
    ''' </summary>
    Public Overloads Sub GetData(ByRef objUserSetting As CAuthUserSetting, _
                                 ByRef blnClearCounter As Boolean, _
                                 ByRef objLimitSetting As Parameter.CLimitSetting)

        If chkEdit_Acs.CheckState = CheckState.Checked Then
            With objUserSetting
                ctlTotal.GetData(.TotalPrint.IsLimitOn, .TotalPrint.Limit, objLimitSetting.TotalLimit)
                ctlColor.GetData(.ColorPrint.IsLimitOn, .ColorPrint.Limit, objLimitSetting.ColorLimit)
                ctlBw.GetData(.BwPrint.IsLimitOn, .BwPrint.Limit, objLimitSetting.BwLimit)
            End With
            objLimitSetting.ExecuteLimitSetting = True
        Else
            With objUserSetting
                .TotalPrint.IsLimitOn = False
                .ColorPrint.IsLimitOn = False
                .BwPrint.IsLimitOn = False
            End With
            objLimitSetting.ExecuteLimitSetting = False
        End If

        With chkClearCounter_Acs
            objLimitSetting.ClearCounterCheck.CheckState = .CheckState
            blnClearCounter = .Checked
            If .CheckState = CheckState.Indeterminate Then
                objLimitSetting.ExecuteCounterSetting = False
            Else
                objLimitSetting.ExecuteCounterSetting = True
            End If
        End With

    End Sub
    ''' <summary>
    ''' Turning on the total child's DoSetting switches color and black-and-white off, so total and
    ''' the per-color limits are not both set at once.
    ''' </summary>
    Private Sub ctlTotal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlTotal.CheckedChanged
        If ctlTotal.DoSetting = True Then
            ctlColor.DoSetting = False
            ctlBw.DoSetting = False
        End If
    End Sub
    ''' <summary>
    ''' Color and black-and-white can be on together; only total is cleared here, and the reverse
    ''' rule is in ctlTotal_CheckedChanged.
    ''' </summary>
    Private Sub ctlColor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlColor.CheckedChanged
        If ctlColor.DoSetting = True Then
            ctlTotal.DoSetting = False
        End If
    End Sub
    Private Sub ctlBw_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlBw.CheckedChanged
        If ctlBw.DoSetting = True Then
            ctlTotal.DoSetting = False
        End If
    End Sub
    ''' <summary>
    ''' Each child receives only its category's Limit from the definition object, and all three
    ''' share the one ToolTip passed in.
    ''' </summary>
    Public Sub InitControl(ByVal objDefine As Define.Objects.Auth.CTrackSetting, ByRef objToolTip As System.Windows.Forms.ToolTip)
        Me.ctlTotal.InitControl(objDefine.TotalPrint.Limit, objToolTip)
        Me.ctlColor.InitControl(objDefine.ColorPrint.Limit, objToolTip)
        Me.ctlBw.InitControl(objDefine.BwPrint.Limit, objToolTip)
    End Sub
    ''' <summary>
    ''' Same as the CTrackSetting overload, reading the limits from a CAuthUserSetting definition.
    ''' </summary>
    Public Sub InitControl(ByVal objDefine As Define.Objects.Auth.CAuthUserSetting, ByRef objToolTip As System.Windows.Forms.ToolTip)
        Me.ctlTotal.InitControl(objDefine.TotalPrint.Limit, objToolTip)
        Me.ctlColor.InitControl(objDefine.ColorPrint.Limit, objToolTip)
        Me.ctlBw.InitControl(objDefine.BwPrint.Limit, objToolTip)
    End Sub
    ''' <summary>
    ''' Re-evaluates the children's Enabled state whenever the user ticks or clears the edit box.
    ''' </summary>
    Private Sub chkEdit_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEdit_Acs.CheckedChanged
        Me.SetEnabled()
    End Sub
    ''' <summary>
    ''' Enabled is True only when the edit box is Checked.
    ''' </summary>
    Private Sub SetEnabled()
        Dim blnEnabled As Boolean = False
        Select Case chkEdit_Acs.CheckState
            Case CheckState.Checked
                blnEnabled = True
            Case CheckState.Unchecked
                blnEnabled = False
            ' Indeterminate falls through with blnEnabled still False, so the children are
            ' disabled, just as in the Unchecked case.
            Case CheckState.Indeterminate
        End Select
        ctlTotal.Enabled = blnEnabled
        ctlColor.Enabled = blnEnabled
        ctlBw.Enabled = blnEnabled
    End Sub
    ''' <summary>
    ''' Call this after GetData. When editing is on, any child whose chkSetting_Acs is indeterminate
    ''' has its category's IsLimitOn forced to False. Categories in a definite state keep the values
    ''' GetData wrote, and nothing changes when editing is off.
    ''' </summary>
    Public Overloads Sub CheckIndeterminate(ByRef objTrackSetting As CTrackSetting)
        If chkEdit_Acs.CheckState = CheckState.Checked Then
            If ctlTotal.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objTrackSetting.TotalPrint.IsLimitOn = False
            End If
            If ctlColor.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objTrackSetting.ColorPrint.IsLimitOn = False
            End If
            If ctlBw.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objTrackSetting.BwPrint.IsLimitOn = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same rule as the CTrackSetting overload, applied to a CAuthUserSetting.
    ''' </summary>
    Public Overloads Sub CheckIndeterminate(ByRef objUserSetting As CAuthUserSetting)
        If chkEdit_Acs.CheckState = CheckState.Checked Then
            If ctlTotal.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objUserSetting.TotalPrint.IsLimitOn = False
            End If
            If ctlColor.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objUserSetting.ColorPrint.IsLimitOn = False
            End If
            If ctlBw.chkSetting_Acs.CheckState = CheckState.Indeterminate Then
                objUserSetting.BwPrint.IsLimitOn = False
            End If
        End If
    End Sub
End Class
End Namespace
