Namespace Setting.Authentication.UserControl
Partial Class UCtlLimitSetting
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblLimitDefaultValue As System.Windows.Forms.Label
    Friend WithEvents chkSetting_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents txtLimitSettingValue As System.Windows.Forms.TextBox
    Friend WithEvents lblMax As System.Windows.Forms.Label
    Friend WithEvents lblCounterValue As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblLimitDefaultValue = New System.Windows.Forms.Label
        Me.chkSetting_Acs = New System.Windows.Forms.CheckBox
        Me.txtLimitSettingValue = New System.Windows.Forms.TextBox
        Me.lblMax = New System.Windows.Forms.Label
        Me.lblCounterValue = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(4, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(80, 20)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLimitDefaultValue
        '
        Me.lblLimitDefaultValue.Location = New System.Drawing.Point(84, 2)
        Me.lblLimitDefaultValue.Name = "lblLimitDefaultValue"
        Me.lblLimitDefaultValue.Size = New System.Drawing.Size(92, 20)
        Me.lblLimitDefaultValue.TabIndex = 1
        Me.lblLimitDefaultValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkSetting_Acs
        '
        Me.chkSetting_Acs.Location = New System.Drawing.Point(184, 2)
        Me.chkSetting_Acs.Name = "chkSetting_Acs"
        Me.chkSetting_Acs.Size = New System.Drawing.Size(68, 20)
        Me.chkSetting_Acs.TabIndex = 2
        '
        'txtLimitSettingValue
        '
        Me.txtLimitSettingValue.Location = New System.Drawing.Point(252, 2)
        Me.txtLimitSettingValue.Name = "txtLimitSettingValue"
        Me.txtLimitSettingValue.Size = New System.Drawing.Size(72, 20)
        Me.txtLimitSettingValue.TabIndex = 3
        Me.txtLimitSettingValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMax
        '
        Me.lblMax.Location = New System.Drawing.Point(324, 2)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.Size = New System.Drawing.Size(76, 20)
        Me.lblMax.TabIndex = 4
        Me.lblMax.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCounterValue
        '
        Me.lblCounterValue.Location = New System.Drawing.Point(400, 2)
        Me.lblCounterValue.Name = "lblCounterValue"
        Me.lblCounterValue.Size = New System.Drawing.Size(152, 20)
        Me.lblCounterValue.TabIndex = 5
        Me.lblCounterValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UCtlLimitSetting
        '
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblLimitDefaultValue)
        Me.Controls.Add(Me.chkSetting_Acs)
        Me.Controls.Add(Me.txtLimitSettingValue)
        Me.Controls.Add(Me.lblMax)
        Me.Controls.Add(Me.lblCounterValue)
        Me.Name = "UCtlLimitSetting"
        Me.Size = New System.Drawing.Size(560, 24)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
