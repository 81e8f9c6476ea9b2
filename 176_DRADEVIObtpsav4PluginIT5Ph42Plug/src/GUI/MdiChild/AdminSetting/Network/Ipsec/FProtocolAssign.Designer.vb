Namespace GUI.MdiChild.AdminSetting.Network.Ipsec
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FProtocolAssign
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.lblNecessary = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.cmbProtocolDiscrimination = New System.Windows.Forms.ComboBox()
        Me.lblPortAssign_Acs = New System.Windows.Forms.Label()
        Me.lblSrcPort_Acs = New System.Windows.Forms.Label()
        Me.txtName = New Global.DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent.PsaInputText()
        Me.lblName_Acs = New System.Windows.Forms.Label()
        Me.lblProtocolDiscrimination_Acs = New System.Windows.Forms.Label()
        Me.rdoRange_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoNumber_Acs = New System.Windows.Forms.RadioButton()
        Me.txtSrcPort = New Global.DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent.PsaInputText()
        Me.txtSrcPortFrom = New Global.DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent.PsaInputText()
        Me.txtSrcPortTo = New Global.DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent.PsaInputText()
        Me.txtDstPort = New Global.DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent.PsaInputText()
        Me.txtDstPortFrom = New Global.DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent.PsaInputText()
        Me.lblSrcPortFrom_Acs = New System.Windows.Forms.Label()
        Me.lblSrcPortTo_Acs = New System.Windows.Forms.Label()
        Me.lblDstPort_Acs = New System.Windows.Forms.Label()
        Me.lblDstPortFrom_Acs = New System.Windows.Forms.Label()
        Me.lblDstPortTo_Acs = New System.Windows.Forms.Label()
        Me.txtDstPortTo = New Global.DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent.PsaInputText()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = My.Resources.Resources.DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Network_MfpPrintServiceSetting_pnlDetail_grpSetting
        '
        'lnkHelp
        '
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lnkHelp.Location = New System.Drawing.Point(12, 7)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(112, 32)
        Me.lnkHelp.TabIndex = 0
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = "02611"
        Me.lnkHelp.Text = "ヘルプ(F1)"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNecessary
        '
        Me.lblNecessary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNecessary.Location = New System.Drawing.Point(129, 7)
        Me.lblNecessary.Name = "lblNecessary"
        Me.lblNecessary.Size = New System.Drawing.Size(112, 32)
        Me.lblNecessary.TabIndex = 1
        Me.lblNecessary.Tag = "40689"
        Me.lblNecessary.Text = "*: 必須入力"
        Me.lblNecessary.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(247, 10)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(108, 26)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Tag = "02274"
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(361, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 26)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Tag = "02124"
        Me.btnCancel.Text = "キャンセル"
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.btnOK)
        Me.pnlButtons.Controls.Add(Me.lnkHelp)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.lblNecessary)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Location = New System.Drawing.Point(0, 285)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(472, 48)
        Me.pnlButtons.TabIndex = 19
        '
        'cmbProtocolDiscrimination
        '
        Me.cmbProtocolDiscrimination.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProtocolDiscrimination.FormattingEnabled = True
        Me.cmbProtocolDiscrimination.Location = New System.Drawing.Point(190, 29)
        Me.cmbProtocolDiscrimination.Name = "cmbProtocolDiscrimination"
        Me.cmbProtocolDiscrimination.Size = New System.Drawing.Size(270, 20)
        Me.cmbProtocolDiscrimination.TabIndex = 3
        '
        'lblPortAssign_Acs
        '
        Me.lblPortAssign_Acs.Location = New System.Drawing.Point(12, 55)
        Me.lblPortAssign_Acs.Name = "lblPortAssign_Acs"
        Me.lblPortAssign_Acs.Size = New System.Drawing.Size(172, 28)
        Me.lblPortAssign_Acs.TabIndex = 4
        Me.lblPortAssign_Acs.Text = "ポート指定"
        '
        'lblSrcPort_Acs
        '
        Me.lblSrcPort_Acs.Location = New System.Drawing.Point(12, 115)
        Me.lblSrcPort_Acs.Name = "lblSrcPort_Acs"
        Me.lblSrcPort_Acs.Size = New System.Drawing.Size(172, 28)
        Me.lblSrcPort_Acs.TabIndex = 7
        Me.lblSrcPort_Acs.Text = "送信元ポート番号:"
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(189, 5)
        Me.txtName.MaxLength = 32767
        Me.txtName.Name = "txtName"
        Me.txtName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtName.Size = New System.Drawing.Size(279, 20)
        Me.txtName.SupplementText = "(10文字以内)"
        Me.txtName.TabIndex = 1
        Me.txtName.TextReadOnly = False
        '
        'lblName_Acs
        '
        Me.lblName_Acs.Location = New System.Drawing.Point(12, 9)
        Me.lblName_Acs.Name = "lblName_Acs"
        Me.lblName_Acs.Size = New System.Drawing.Size(171, 23)
        Me.lblName_Acs.TabIndex = 0
        Me.lblName_Acs.Text = "グループ名:"
        '
        'lblProtocolDiscrimination_Acs
        '
        Me.lblProtocolDiscrimination_Acs.Location = New System.Drawing.Point(12, 32)
        Me.lblProtocolDiscrimination_Acs.Name = "lblProtocolDiscrimination_Acs"
        Me.lblProtocolDiscrimination_Acs.Size = New System.Drawing.Size(171, 23)
        Me.lblProtocolDiscrimination_Acs.TabIndex = 2
        Me.lblProtocolDiscrimination_Acs.Text = "プロトコル:"
        '
        'rdoRange_Acs
        '
        Me.rdoRange_Acs.Location = New System.Drawing.Point(190, 85)
        Me.rdoRange_Acs.Name = "rdoRange_Acs"
        Me.rdoRange_Acs.Size = New System.Drawing.Size(279, 24)
        Me.rdoRange_Acs.TabIndex = 6
        Me.rdoRange_Acs.Text = "範囲指定"
        Me.rdoRange_Acs.UseVisualStyleBackColor = True
        '
        'rdoNumber_Acs
        '
        Me.rdoNumber_Acs.Checked = True
        Me.rdoNumber_Acs.Location = New System.Drawing.Point(190, 55)
        Me.rdoNumber_Acs.Name = "rdoNumber_Acs"
        Me.rdoNumber_Acs.Size = New System.Drawing.Size(279, 24)
        Me.rdoNumber_Acs.TabIndex = 5
        Me.rdoNumber_Acs.TabStop = True
        Me.rdoNumber_Acs.Text = "単一指定"
        Me.rdoNumber_Acs.UseVisualStyleBackColor = True
        '
        'txtSrcPort
        '
        Me.txtSrcPort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSrcPort.Location = New System.Drawing.Point(189, 115)
        Me.txtSrcPort.MaxLength = 32767
        Me.txtSrcPort.Name = "txtSrcPort"
        Me.txtSrcPort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSrcPort.Size = New System.Drawing.Size(279, 20)
        Me.txtSrcPort.SupplementText = "(1-65535)"
        Me.txtSrcPort.TabIndex = 8
        Me.txtSrcPort.TextReadOnly = False
        '
        'txtSrcPortFrom
        '
        Me.txtSrcPortFrom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSrcPortFrom.Location = New System.Drawing.Point(189, 141)
        Me.txtSrcPortFrom.MaxLength = 32767
        Me.txtSrcPortFrom.Name = "txtSrcPortFrom"
        Me.txtSrcPortFrom.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSrcPortFrom.Size = New System.Drawing.Size(279, 20)
        Me.txtSrcPortFrom.SupplementText = "(1-65535)"
        Me.txtSrcPortFrom.TabIndex = 10
        Me.txtSrcPortFrom.TextReadOnly = False
        '
        'txtSrcPortTo
        '
        Me.txtSrcPortTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSrcPortTo.Location = New System.Drawing.Point(189, 167)
        Me.txtSrcPortTo.MaxLength = 32767
        Me.txtSrcPortTo.Name = "txtSrcPortTo"
        Me.txtSrcPortTo.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSrcPortTo.Size = New System.Drawing.Size(279, 20)
        Me.txtSrcPortTo.SupplementText = "(1-65535)"
        Me.txtSrcPortTo.TabIndex = 12
        Me.txtSrcPortTo.TextReadOnly = False
        '
        'txtDstPort
        '
        Me.txtDstPort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDstPort.Location = New System.Drawing.Point(189, 193)
        Me.txtDstPort.MaxLength = 32767
        Me.txtDstPort.Name = "txtDstPort"
        Me.txtDstPort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDstPort.Size = New System.Drawing.Size(279, 20)
        Me.txtDstPort.SupplementText = "(1-65535)"
        Me.txtDstPort.TabIndex = 14
        Me.txtDstPort.TextReadOnly = False
        '
        'txtDstPortFrom
        '
        Me.txtDstPortFrom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDstPortFrom.Location = New System.Drawing.Point(189, 219)
        Me.txtDstPortFrom.MaxLength = 32767
        Me.txtDstPortFrom.Name = "txtDstPortFrom"
        Me.txtDstPortFrom.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDstPortFrom.Size = New System.Drawing.Size(279, 20)
        Me.txtDstPortFrom.SupplementText = "(1-65535)"
        Me.txtDstPortFrom.TabIndex = 16
        Me.txtDstPortFrom.TextReadOnly = False
        '
        'lblSrcPortFrom_Acs
        '
        Me.lblSrcPortFrom_Acs.Location = New System.Drawing.Point(12, 141)
        Me.lblSrcPortFrom_Acs.Name = "lblSrcPortFrom_Acs"
        Me.lblSrcPortFrom_Acs.Size = New System.Drawing.Size(172, 28)
        Me.lblSrcPortFrom_Acs.TabIndex = 9
        Me.lblSrcPortFrom_Acs.Text = "送信元 開始ポート番号:"
        '
        'lblSrcPortTo_Acs
        '
        Me.lblSrcPortTo_Acs.Location = New System.Drawing.Point(12, 167)
        Me.lblSrcPortTo_Acs.Name = "lblSrcPortTo_Acs"
        Me.lblSrcPortTo_Acs.Size = New System.Drawing.Size(172, 28)
        Me.lblSrcPortTo_Acs.TabIndex = 11
        Me.lblSrcPortTo_Acs.Text = "送信元 終了ポート番号:"
        '
        'lblDstPort_Acs
        '
        Me.lblDstPort_Acs.Location = New System.Drawing.Point(12, 193)
        Me.lblDstPort_Acs.Name = "lblDstPort_Acs"
        Me.lblDstPort_Acs.Size = New System.Drawing.Size(172, 28)
        Me.lblDstPort_Acs.TabIndex = 13
        Me.lblDstPort_Acs.Text = "送信先ポート番号:"
        '
        'lblDstPortFrom_Acs
        '
        Me.lblDstPortFrom_Acs.Location = New System.Drawing.Point(12, 219)
        Me.lblDstPortFrom_Acs.Name = "lblDstPortFrom_Acs"
        Me.lblDstPortFrom_Acs.Size = New System.Drawing.Size(172, 28)
        Me.lblDstPortFrom_Acs.TabIndex = 15
        Me.lblDstPortFrom_Acs.Text = "送信先 開始ポート番号:"
        '
        'lblDstPortTo_Acs
        '
        Me.lblDstPortTo_Acs.Location = New System.Drawing.Point(12, 245)
        Me.lblDstPortTo_Acs.Name = "lblDstPortTo_Acs"
        Me.lblDstPortTo_Acs.Size = New System.Drawing.Size(172, 28)
        Me.lblDstPortTo_Acs.TabIndex = 17
        Me.lblDstPortTo_Acs.Text = "送信先 終了ポート番号:"
        '
        'txtDstPortTo
        '
        Me.txtDstPortTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDstPortTo.Location = New System.Drawing.Point(189, 245)
        Me.txtDstPortTo.MaxLength = 32767
        Me.txtDstPortTo.Name = "txtDstPortTo"
        Me.txtDstPortTo.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDstPortTo.Size = New System.Drawing.Size(279, 20)
        Me.txtDstPortTo.SupplementText = "(1-65535)"
        Me.txtDstPortTo.TabIndex = 18
        Me.txtDstPortTo.TextReadOnly = False
        '
        'FProtocolAssign
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(472, 333)
        Me.Controls.Add(Me.txtDstPortTo)
        Me.Controls.Add(Me.lblDstPortTo_Acs)
        Me.Controls.Add(Me.lblDstPortFrom_Acs)
        Me.Controls.Add(Me.lblDstPort_Acs)
        Me.Controls.Add(Me.lblSrcPortTo_Acs)
        Me.Controls.Add(Me.lblSrcPortFrom_Acs)
        Me.Controls.Add(Me.txtDstPortFrom)
        Me.Controls.Add(Me.txtDstPort)
        Me.Controls.Add(Me.txtSrcPortTo)
        Me.Controls.Add(Me.txtSrcPortFrom)
        Me.Controls.Add(Me.txtSrcPort)
        Me.Controls.Add(Me.rdoRange_Acs)
        Me.Controls.Add(Me.rdoNumber_Acs)
        Me.Controls.Add(Me.lblProtocolDiscrimination_Acs)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName_Acs)
        Me.Controls.Add(Me.lblSrcPort_Acs)
        Me.Controls.Add(Me.lblPortAssign_Acs)
        Me.Controls.Add(Me.cmbProtocolDiscrimination)
        Me.Controls.Add(Me.pnlButtons)
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/PSDA_1deviceAdminNetIPSec.html#Protocol")
        Me.Name = "FProtocolAssign"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "プロトコル設定"
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ToolTip1 As ToolTip
    Public WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents lblNecessary As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pnlButtons As Panel
    Friend WithEvents cmbProtocolDiscrimination As System.Windows.Forms.ComboBox
    Friend WithEvents lblPortAssign_Acs As Label
    Friend WithEvents lblSrcPort_Acs As Label
    Friend WithEvents txtName As UserComponent.PsaInputText
    Friend WithEvents lblName_Acs As Label
    Friend WithEvents rdoRange_Acs As RadioButton
    Friend WithEvents rdoNumber_Acs As RadioButton
    Friend WithEvents txtSrcPort As UserComponent.PsaInputText
    Friend WithEvents txtSrcPortFrom As UserComponent.PsaInputText
    Friend WithEvents txtSrcPortTo As UserComponent.PsaInputText
    Friend WithEvents txtDstPort As UserComponent.PsaInputText
    Friend WithEvents txtDstPortFrom As UserComponent.PsaInputText
    Friend WithEvents lblSrcPortFrom_Acs As Label
    Friend WithEvents lblSrcPortTo_Acs As Label
    Friend WithEvents lblDstPort_Acs As Label
    Friend WithEvents lblDstPortFrom_Acs As Label
    Friend WithEvents lblDstPortTo_Acs As Label
    Friend WithEvents txtDstPortTo As UserComponent.PsaInputText
    Friend WithEvents lblProtocolDiscrimination_Acs As Label
End Class
End Namespace
