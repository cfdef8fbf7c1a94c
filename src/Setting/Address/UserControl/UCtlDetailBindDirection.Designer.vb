Namespace Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlDetailBindDirection
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblDetail As System.Windows.Forms.TextBox
    Friend WithEvents chkEnabled_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents pctInformation As System.Windows.Forms.PictureBox
    Friend WithEvents pnlSetting As System.Windows.Forms.Panel
    Friend WithEvents rdoTop_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoLeft_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents pnlBase As System.Windows.Forms.Panel
    Friend WithEvents pnlRight As System.Windows.Forms.Panel

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(UCtlDetailBindDirection))
        Me.lblDetail = New System.Windows.Forms.TextBox()
        Me.chkEnabled_Acs = New System.Windows.Forms.CheckBox()
        Me.pctInformation = New System.Windows.Forms.PictureBox()
        Me.pnlSetting = New System.Windows.Forms.Panel()
        Me.pnlBase = New System.Windows.Forms.Panel()
        Me.pnlRight = New System.Windows.Forms.Panel()
        Me.rdoLeft_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoTop_Acs = New System.Windows.Forms.RadioButton()
        Me.pnlSetting.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDetail
        '
        Me.lblDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblDetail.BackColor = System.Drawing.SystemColors.Control
        Me.lblDetail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDetail.Location = New System.Drawing.Point(40, 120)
        Me.lblDetail.Multiline = True
        Me.lblDetail.Name = "lblDetail"
        Me.lblDetail.ReadOnly = True
        Me.lblDetail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.lblDetail.Size = New System.Drawing.Size(520, 60)
        Me.lblDetail.TabIndex = 2
        Me.lblDetail.Text = ""
        '
        'chkEnabled_Acs
        '
        Me.chkEnabled_Acs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkEnabled_Acs.Location = New System.Drawing.Point(16, 8)
        Me.chkEnabled_Acs.Name = "chkEnabled_Acs"
        Me.chkEnabled_Acs.Size = New System.Drawing.Size(544, 20)
        Me.chkEnabled_Acs.TabIndex = 0
        Me.chkEnabled_Acs.Text = "自動設定"
        '
        'pctInformation
        '
        Me.pctInformation.Image = CType(resources.GetObject("pctInformation.Image"), System.Drawing.Image)
        Me.pctInformation.Location = New System.Drawing.Point(16, 116)
        Me.pctInformation.Name = "pctInformation"
        Me.pctInformation.Size = New System.Drawing.Size(16, 16)
        Me.pctInformation.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pctInformation.TabIndex = 85
        Me.pctInformation.TabStop = False
        '
        'pnlSetting
        '
        Me.pnlSetting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSetting.Controls.Add(Me.pnlBase)
        Me.pnlSetting.Controls.Add(Me.pnlRight)
        Me.pnlSetting.Controls.Add(Me.rdoLeft_Acs)
        Me.pnlSetting.Controls.Add(Me.rdoTop_Acs)
        Me.pnlSetting.Location = New System.Drawing.Point(40, 32)
        Me.pnlSetting.Name = "pnlSetting"
        Me.pnlSetting.Size = New System.Drawing.Size(520, 76)
        Me.pnlSetting.TabIndex = 1
        '
        'pnlBase
        '
        Me.pnlBase.BackColor = System.Drawing.Color.White
        Me.pnlBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBase.Location = New System.Drawing.Point(180, 36)
        Me.pnlBase.Name = "pnlBase"
        Me.pnlBase.Size = New System.Drawing.Size(160, 40)
        Me.pnlBase.TabIndex = 3
        '
        'pnlRight
        '
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRight.Location = New System.Drawing.Point(340, 36)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(180, 40)
        Me.pnlRight.TabIndex = 87
        '
        'rdoLeft_Acs
        '
        Me.rdoLeft_Acs.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rdoLeft_Acs.Dock = System.Windows.Forms.DockStyle.Left
        Me.rdoLeft_Acs.Location = New System.Drawing.Point(0, 36)
        Me.rdoLeft_Acs.Name = "rdoLeft_Acs"
        Me.rdoLeft_Acs.Size = New System.Drawing.Size(180, 40)
        Me.rdoLeft_Acs.TabIndex = 1
        Me.rdoLeft_Acs.Text = "左とじ"
        Me.rdoLeft_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rdoTop_Acs
        '
        Me.rdoTop_Acs.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.rdoTop_Acs.Dock = System.Windows.Forms.DockStyle.Top
        Me.rdoTop_Acs.Location = New System.Drawing.Point(0, 0)
        Me.rdoTop_Acs.Name = "rdoTop_Acs"
        Me.rdoTop_Acs.Size = New System.Drawing.Size(520, 36)
        Me.rdoTop_Acs.TabIndex = 0
        Me.rdoTop_Acs.Text = "上とじ"
        Me.rdoTop_Acs.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'UCtlDetailBindDirection
        '
        Me.Controls.Add(Me.pnlSetting)
        Me.Controls.Add(Me.lblDetail)
        Me.Controls.Add(Me.chkEnabled_Acs)
        Me.Controls.Add(Me.pctInformation)
        Me.Name = "UCtlDetailBindDirection"
        Me.Size = New System.Drawing.Size(576, 190)
        Me.pnlSetting.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
