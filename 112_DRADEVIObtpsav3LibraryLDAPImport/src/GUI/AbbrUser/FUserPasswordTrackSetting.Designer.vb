Namespace GUI.AbbrUser
Partial Class FUserPasswordTrackSetting
    Inherits DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.GUI.Base.FDialog

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlTrackSetting As System.Windows.Forms.Panel
    Friend WithEvents grpTrackSetting As System.Windows.Forms.GroupBox
    Friend WithEvents pnlPasswordSetting As System.Windows.Forms.Panel
    Friend WithEvents txtPassWord As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents grpPassWord As System.Windows.Forms.GroupBox
    Friend WithEvents rdoPasswordComboBox_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPasswordTextBox_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents chkPassword_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents cmbPassword As System.Windows.Forms.ComboBox
    Friend WithEvents chkTrack_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents rdoTrackFromOU_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTrackFromAttribute_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents cmbTrackFromAttribute As System.Windows.Forms.ComboBox
    Friend WithEvents pnlWizardBottom As System.Windows.Forms.Panel
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents btnBack_Acs As System.Windows.Forms.Button
    Friend WithEvents btnNext_Acs As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlTrackSetting = New System.Windows.Forms.Panel
        Me.grpTrackSetting = New System.Windows.Forms.GroupBox
        Me.rdoTrackFromAttribute_Acs = New System.Windows.Forms.RadioButton
        Me.rdoTrackFromOU_Acs = New System.Windows.Forms.RadioButton
        Me.chkTrack_Acs = New System.Windows.Forms.CheckBox
        Me.cmbTrackFromAttribute = New System.Windows.Forms.ComboBox
        Me.pnlPasswordSetting = New System.Windows.Forms.Panel
        Me.grpPassWord = New System.Windows.Forms.GroupBox
        Me.txtPassWord = New System.Windows.Forms.TextBox
        Me.cmbPassword = New System.Windows.Forms.ComboBox
        Me.rdoPasswordComboBox_Acs = New System.Windows.Forms.RadioButton
        Me.rdoPasswordTextBox_Acs = New System.Windows.Forms.RadioButton
        Me.chkPassword_Acs = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnBack_Acs = New System.Windows.Forms.Button
        Me.btnNext_Acs = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.pnlWizardBottom = New System.Windows.Forms.Panel
        Me.lnkHelp = New System.Windows.Forms.LinkLabel
        Me.pnlTrackSetting.SuspendLayout()
        Me.grpTrackSetting.SuspendLayout()
        Me.pnlPasswordSetting.SuspendLayout()
        Me.grpPassWord.SuspendLayout()
        Me.pnlWizardBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTrackSetting
        '
        Me.pnlTrackSetting.Controls.Add(Me.grpTrackSetting)
        Me.pnlTrackSetting.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTrackSetting.Location = New System.Drawing.Point(0, 124)
        Me.pnlTrackSetting.Name = "pnlTrackSetting"
        Me.pnlTrackSetting.Size = New System.Drawing.Size(594, 124)
        Me.pnlTrackSetting.TabIndex = 1
        '
        'grpTrackSetting
        '
        Me.grpTrackSetting.Controls.Add(Me.rdoTrackFromAttribute_Acs)
        Me.grpTrackSetting.Controls.Add(Me.rdoTrackFromOU_Acs)
        Me.grpTrackSetting.Controls.Add(Me.chkTrack_Acs)
        Me.grpTrackSetting.Controls.Add(Me.cmbTrackFromAttribute)
        Me.grpTrackSetting.Location = New System.Drawing.Point(8, 7)
        Me.grpTrackSetting.Name = "grpTrackSetting"
        Me.grpTrackSetting.Size = New System.Drawing.Size(576, 109)
        Me.grpTrackSetting.TabIndex = 0
        Me.grpTrackSetting.TabStop = False
        Me.grpTrackSetting.Text = "管理部門"
        '
        'rdoTrackFromAttribute_Acs
        '
        Me.rdoTrackFromAttribute_Acs.Location = New System.Drawing.Point(33, 80)
        Me.rdoTrackFromAttribute_Acs.Name = "rdoTrackFromAttribute_Acs"
        Me.rdoTrackFromAttribute_Acs.Size = New System.Drawing.Size(283, 16)
        Me.rdoTrackFromAttribute_Acs.TabIndex = 2
        Me.rdoTrackFromAttribute_Acs.Text = "ユーザの属性から設定を行います。"
        Me.ToolTip1.SetToolTip(Me.rdoTrackFromAttribute_Acs, "ToolTip")
        '
        'rdoTrackFromOU_Acs
        '
        Me.rdoTrackFromOU_Acs.Location = New System.Drawing.Point(33, 51)
        Me.rdoTrackFromOU_Acs.Name = "rdoTrackFromOU_Acs"
        Me.rdoTrackFromOU_Acs.Size = New System.Drawing.Size(286, 16)
        Me.rdoTrackFromOU_Acs.TabIndex = 1
        Me.rdoTrackFromOU_Acs.Text = "ユーザの直属のOUを設定します。"
        Me.ToolTip1.SetToolTip(Me.rdoTrackFromOU_Acs, "ToolTip")
        '
        'chkTrack_Acs
        '
        Me.chkTrack_Acs.Location = New System.Drawing.Point(16, 20)
        Me.chkTrack_Acs.Name = "chkTrack_Acs"
        Me.chkTrack_Acs.Size = New System.Drawing.Size(536, 20)
        Me.chkTrack_Acs.TabIndex = 0
        Me.chkTrack_Acs.Text = "管理部門の設定（検索した値は予め部門に登録されている必要があります。）"
        Me.ToolTip1.SetToolTip(Me.chkTrack_Acs, "ToolTip")
        '
        'cmbTrackFromAttribute
        '
        Me.cmbTrackFromAttribute.ItemHeight = 12
        Me.cmbTrackFromAttribute.Location = New System.Drawing.Point(322, 77)
        Me.cmbTrackFromAttribute.MaxLength = 64
        Me.cmbTrackFromAttribute.Name = "cmbTrackFromAttribute"
        Me.cmbTrackFromAttribute.Size = New System.Drawing.Size(240, 20)
        Me.cmbTrackFromAttribute.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmbTrackFromAttribute, "ToolTip")
        '
        'pnlPasswordSetting
        '
        Me.pnlPasswordSetting.Controls.Add(Me.grpPassWord)
        Me.pnlPasswordSetting.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPasswordSetting.Location = New System.Drawing.Point(0, 0)
        Me.pnlPasswordSetting.Name = "pnlPasswordSetting"
        Me.pnlPasswordSetting.Size = New System.Drawing.Size(594, 124)
        Me.pnlPasswordSetting.TabIndex = 0
        '
        'grpPassWord
        '
        Me.grpPassWord.Controls.Add(Me.txtPassWord)
        Me.grpPassWord.Controls.Add(Me.cmbPassword)
        Me.grpPassWord.Controls.Add(Me.rdoPasswordComboBox_Acs)
        Me.grpPassWord.Controls.Add(Me.rdoPasswordTextBox_Acs)
        Me.grpPassWord.Controls.Add(Me.chkPassword_Acs)
        Me.grpPassWord.Location = New System.Drawing.Point(8, 7)
        Me.grpPassWord.Name = "grpPassWord"
        Me.grpPassWord.Size = New System.Drawing.Size(576, 112)
        Me.grpPassWord.TabIndex = 0
        Me.grpPassWord.TabStop = False
        Me.grpPassWord.Tag = "02317"
        Me.grpPassWord.Text = "パスワード設定"
        '
        'txtPassWord
        '
        Me.txtPassWord.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPassWord.Location = New System.Drawing.Point(320, 79)
        Me.txtPassWord.MaxLength = 64
        Me.txtPassWord.Name = "txtPassWord"
        Me.txtPassWord.Size = New System.Drawing.Size(240, 19)
        Me.txtPassWord.TabIndex = 4
        Me.txtPassWord.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtPassWord, "ToolTip")
        '
        'cmbPassword
        '
        Me.cmbPassword.Location = New System.Drawing.Point(320, 46)
        Me.cmbPassword.MaxLength = 64
        Me.cmbPassword.Name = "cmbPassword"
        Me.cmbPassword.Size = New System.Drawing.Size(240, 20)
        Me.cmbPassword.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbPassword, "ToolTip")
        '
        'rdoPasswordComboBox_Acs
        '
        Me.rdoPasswordComboBox_Acs.Location = New System.Drawing.Point(33, 49)
        Me.rdoPasswordComboBox_Acs.Name = "rdoPasswordComboBox_Acs"
        Me.rdoPasswordComboBox_Acs.Size = New System.Drawing.Size(283, 18)
        Me.rdoPasswordComboBox_Acs.TabIndex = 1
        Me.rdoPasswordComboBox_Acs.Tag = ""
        Me.rdoPasswordComboBox_Acs.Text = "タグから取込む"
        Me.ToolTip1.SetToolTip(Me.rdoPasswordComboBox_Acs, "ToolTip")
        '
        'rdoPasswordTextBox_Acs
        '
        Me.rdoPasswordTextBox_Acs.Location = New System.Drawing.Point(33, 80)
        Me.rdoPasswordTextBox_Acs.Name = "rdoPasswordTextBox_Acs"
        Me.rdoPasswordTextBox_Acs.Size = New System.Drawing.Size(283, 18)
        Me.rdoPasswordTextBox_Acs.TabIndex = 3
        Me.rdoPasswordTextBox_Acs.Tag = ""
        Me.rdoPasswordTextBox_Acs.Text = "入力値を一括設定する。"
        Me.ToolTip1.SetToolTip(Me.rdoPasswordTextBox_Acs, "ToolTip")
        '
        'chkPassword_Acs
        '
        Me.chkPassword_Acs.Checked = True
        Me.chkPassword_Acs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPassword_Acs.Location = New System.Drawing.Point(16, 20)
        Me.chkPassword_Acs.Name = "chkPassword_Acs"
        Me.chkPassword_Acs.Size = New System.Drawing.Size(536, 18)
        Me.chkPassword_Acs.TabIndex = 0
        Me.chkPassword_Acs.Tag = ""
        Me.chkPassword_Acs.Text = "パスワードの取り込みを行う。"
        Me.ToolTip1.SetToolTip(Me.chkPassword_Acs, "ToolTip")
        '
        'btnBack_Acs
        '
        Me.btnBack_Acs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack_Acs.Location = New System.Drawing.Point(242, 12)
        Me.btnBack_Acs.Name = "btnBack_Acs"
        Me.btnBack_Acs.Size = New System.Drawing.Size(108, 23)
        Me.btnBack_Acs.TabIndex = 2
        Me.btnBack_Acs.Tag = ""
        Me.btnBack_Acs.Text = "<戻る"
        Me.ToolTip1.SetToolTip(Me.btnBack_Acs, "ToolTip")
        '
        'btnNext_Acs
        '
        Me.btnNext_Acs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext_Acs.Location = New System.Drawing.Point(350, 12)
        Me.btnNext_Acs.Name = "btnNext_Acs"
        Me.btnNext_Acs.Size = New System.Drawing.Size(108, 23)
        Me.btnNext_Acs.TabIndex = 0
        Me.btnNext_Acs.Tag = ""
        Me.btnNext_Acs.Text = "次へ>"
        Me.ToolTip1.SetToolTip(Me.btnNext_Acs, "ToolTip")
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(474, 12)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Tag = ""
        Me.btnCancel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.btnCancel, "ToolTip")
        '
        'pnlWizardBottom
        '
        Me.pnlWizardBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlWizardBottom.Controls.Add(Me.lnkHelp)
        Me.pnlWizardBottom.Controls.Add(Me.btnBack_Acs)
        Me.pnlWizardBottom.Controls.Add(Me.btnNext_Acs)
        Me.pnlWizardBottom.Controls.Add(Me.btnCancel)
        Me.pnlWizardBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlWizardBottom.Location = New System.Drawing.Point(0, 360)
        Me.pnlWizardBottom.Name = "pnlWizardBottom"
        Me.pnlWizardBottom.Size = New System.Drawing.Size(594, 48)
        Me.pnlWizardBottom.TabIndex = 2
        '
        'lnkHelp
        '
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lnkHelp.Location = New System.Drawing.Point(12, 16)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(88, 16)
        Me.lnkHelp.TabIndex = 3
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = "02611"
        Me.lnkHelp.Text = "Help"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FUserPasswordTrackSetting
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(594, 408)
        Me.Controls.Add(Me.pnlWizardBottom)
        Me.Controls.Add(Me.pnlTrackSetting)
        Me.Controls.Add(Me.pnlPasswordSetting)
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/ABU2_ldapImport.html#ReadItem")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FUserPasswordTrackSetting"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "LDAPディレクトリからの検索　ウィザード　2/4"
        Me.pnlTrackSetting.ResumeLayout(False)
        Me.grpTrackSetting.ResumeLayout(False)
        Me.pnlPasswordSetting.ResumeLayout(False)
        Me.grpPassWord.ResumeLayout(False)
        Me.pnlWizardBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
