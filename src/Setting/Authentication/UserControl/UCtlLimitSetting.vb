Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Define.Objects.Defines.Parameter

Namespace Setting.Authentication.UserControl
''' <summary>
''' One limit row: its title, the current limit, the switch and box of the limit to set, the
''' accepted range and the counter.
''' </summary>
Public Class UCtlLimitSetting

    ''' <summary>Raised when the switch of the limit to set changes.</summary>
    Public Event CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property TitleLabel() As String
        Get
            Return lblTitle.Text
        End Get
        Set(ByVal Value As String)
            lblTitle.Text = Value
        End Set
    End Property
    Public Property LimitDefaultValue() As String
        Get
            Return lblLimitDefaultValue.Text
        End Get
        Set(ByVal Value As String)
            lblLimitDefaultValue.Text = Value
        End Set
    End Property
    Public Property SettingLabel() As String
        Get
            Return chkSetting_Acs.Text
        End Get
        Set(ByVal Value As String)
            chkSetting_Acs.Text = Value
        End Set
    End Property
    Public Property LimitSettingValue() As String
        Get
            Return txtLimitSettingValue.Text
        End Get
        Set(ByVal Value As String)
            txtLimitSettingValue.Text = Value
        End Set
    End Property
    Public Property MaxLabel() As String
        Get
            Return lblMax.Text
        End Get
        Set(ByVal Value As String)
            lblMax.Text = Value
        End Set
    End Property
    Public Property CounterValue() As String
        Get
            Return lblCounterValue.Text
        End Get
        Set(ByVal Value As String)
            lblCounterValue.Text = Value
        End Set
    End Property
    Public Property DoSetting() As Boolean
        Get
            Return chkSetting_Acs.Checked
        End Get
        Set(ByVal Value As Boolean)
            chkSetting_Acs.Checked = Value
        End Set
    End Property

    ''' <summary>
    ''' Shows the limit to set and the counter, and the current limit while it is on. The switch is
    ''' Indeterminate while the merged limit box is.
    ''' </summary>
    Public Sub SetData(ByVal blnLimitOn As Boolean, ByVal strLimit As String, ByVal strCounter As String, _
                       ByVal objLimitBox As Parameter.CLimitBox, _
                       ByVal blnOriginalLimitOn As Boolean, ByVal strOriginalLimit As String)
        If objLimitBox.CheckState = CheckState.Indeterminate Then
            chkSetting_Acs.CheckState = CheckState.Indeterminate
        Else
            chkSetting_Acs.Checked = blnLimitOn
        End If
        LimitSettingValue = strLimit
        CounterValue = strCounter
        LimitDefaultValue = If(blnOriginalLimitOn, strOriginalLimit, "")
    End Sub

    ''' <summary>
    ''' Gives back the switch and the limit to set, and writes the switch's state to the limit box.
    ''' </summary>
    Public Sub GetData(ByRef blnLimitOn As Boolean, ByRef strLimit As String, ByVal objLimitBox As Parameter.CLimitBox)
        objLimitBox.CheckState = chkSetting_Acs.CheckState
        blnLimitOn = chkSetting_Acs.Checked
        strLimit = LimitSettingValue
    End Sub

    ''' <summary>
    ''' The range and maximum length from the item's definition.
    ''' </summary>
    Public Sub InitControl(ByVal objDefineItem As CDefineItem, ByRef objToolTip As ToolTip)
        MaxLabel = "(0-" & objDefineItem.Max & ")"
        If IsNumeric(objDefineItem.MaxLength) Then
            txtLimitSettingValue.MaxLength = CInt(objDefineItem.MaxLength)
        End If
        UserComponent.CCheckBox.InitControl(chkSetting_Acs, objToolTip)
    End Sub

    Private Sub chkSetting_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSetting_Acs.CheckedChanged
        RaiseEvent CheckedChanged(Me, e)
    End Sub

End Class
End Namespace
