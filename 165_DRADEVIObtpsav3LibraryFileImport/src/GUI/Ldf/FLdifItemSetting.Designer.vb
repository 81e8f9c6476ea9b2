Namespace GUI.Ldf
Partial Class FLdifItemSetting
    Inherits DRADEVIO.bt.psa.v3.Library.FileImportLibV40.GUI.Base.FDialog

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows タイコンポーネント デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows タイコンポーネント デザイナで必要です。
    'Windows タイコンポーネント デザイナを使用して変更できます。  
    'コード エディタを使って変更できません。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlWizardBottom = New System.Windows.Forms.Panel()
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.btnBack_Acs = New System.Windows.Forms.Button()
        Me.btnNext_Acs = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.grpItemSetting = New System.Windows.Forms.GroupBox()
        Me.Panel31 = New System.Windows.Forms.Panel()
        Me.Panel314 = New System.Windows.Forms.Panel()
        Me.cmbItem04 = New System.Windows.Forms.ComboBox()
        Me.lblTrackLink_Acs = New System.Windows.Forms.Label()
        Me.Panel313 = New System.Windows.Forms.Panel()
        Me.lblUserEmail_Acs = New System.Windows.Forms.Label()
        Me.lblAbbrIFax_Acs = New System.Windows.Forms.Label()
        Me.lblAbbrFax_Acs = New System.Windows.Forms.Label()
        Me.cmbItem03 = New System.Windows.Forms.ComboBox()
        Me.lblAbbrEmail_Acs = New System.Windows.Forms.Label()
        Me.Panel312 = New System.Windows.Forms.Panel()
        Me.grpPassWord = New System.Windows.Forms.GroupBox()
        Me.lblPassWord = New System.Windows.Forms.Label()
        Me.txtPassWord = New System.Windows.Forms.TextBox()
        Me.cmbPassword = New System.Windows.Forms.ComboBox()
        Me.rdoPasswordComboBox_Acs = New System.Windows.Forms.RadioButton()
        Me.chkPassword_Acs = New System.Windows.Forms.CheckBox()
        Me.rdoPasswordTextBox_Acs = New System.Windows.Forms.RadioButton()
        Me.Panel311 = New System.Windows.Forms.Panel()
        Me.lblUserName_Acs = New System.Windows.Forms.Label()
        Me.lblTrackName_Acs = New System.Windows.Forms.Label()
        Me.cmbItem01 = New System.Windows.Forms.ComboBox()
        Me.lblAbbrName_Acs = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnCodePageSetting_AcsD = New System.Windows.Forms.Button()
        Me.rdoCodePageManual_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoCodePageDefault_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoCodePageUtf8_Acs = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.grpCodePage = New System.Windows.Forms.GroupBox()
        Me.lblCodePageManual_No = New System.Windows.Forms.Label()
        Me.lblCodePageDefault_No = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.pnlWizardBottom.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.grpItemSetting.SuspendLayout()
        Me.Panel31.SuspendLayout()
        Me.Panel314.SuspendLayout()
        Me.Panel313.SuspendLayout()
        Me.Panel312.SuspendLayout()
        Me.grpPassWord.SuspendLayout()
        Me.Panel311.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.grpCodePage.SuspendLayout()
        Me.SuspendLayout()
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
        Me.lnkHelp.Tag = ""
        Me.lnkHelp.Text = "Help"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(594, 0)
        Me.Panel1.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.grpItemSetting)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(594, 256)
        Me.Panel3.TabIndex = 0
        '
        'grpItemSetting
        '
        Me.grpItemSetting.Controls.Add(Me.Panel31)
        Me.grpItemSetting.Location = New System.Drawing.Point(8, 8)
        Me.grpItemSetting.Name = "grpItemSetting"
        Me.grpItemSetting.Size = New System.Drawing.Size(576, 244)
        Me.grpItemSetting.TabIndex = 0
        Me.grpItemSetting.TabStop = False
        Me.grpItemSetting.Text = "名前、読み込むファクス番号に対応するアトリビュートを選択してください。"
        '
        'Panel31
        '
        Me.Panel31.Controls.Add(Me.Panel314)
        Me.Panel31.Controls.Add(Me.Panel313)
        Me.Panel31.Controls.Add(Me.Panel312)
        Me.Panel31.Controls.Add(Me.Panel311)
        Me.Panel31.Location = New System.Drawing.Point(4, 20)
        Me.Panel31.Name = "Panel31"
        Me.Panel31.Size = New System.Drawing.Size(564, 220)
        Me.Panel31.TabIndex = 0
        '
        'Panel314
        '
        Me.Panel314.Controls.Add(Me.cmbItem04)
        Me.Panel314.Controls.Add(Me.lblTrackLink_Acs)
        Me.Panel314.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel314.Location = New System.Drawing.Point(0, 180)
        Me.Panel314.Name = "Panel314"
        Me.Panel314.Size = New System.Drawing.Size(564, 36)
        Me.Panel314.TabIndex = 3
        '
        'cmbItem04
        '
        Me.cmbItem04.Location = New System.Drawing.Point(300, 7)
        Me.cmbItem04.MaxLength = 64
        Me.cmbItem04.Name = "cmbItem04"
        Me.cmbItem04.Size = New System.Drawing.Size(250, 20)
        Me.cmbItem04.TabIndex = 1
        '
        'lblTrackLink_Acs
        '
        Me.lblTrackLink_Acs.Location = New System.Drawing.Point(10, 10)
        Me.lblTrackLink_Acs.Name = "lblTrackLink_Acs"
        Me.lblTrackLink_Acs.Size = New System.Drawing.Size(286, 16)
        Me.lblTrackLink_Acs.TabIndex = 0
        Me.lblTrackLink_Acs.Tag = ""
        Me.lblTrackLink_Acs.Text = "リンク部門"
        '
        'Panel313
        '
        Me.Panel313.Controls.Add(Me.lblUserEmail_Acs)
        Me.Panel313.Controls.Add(Me.lblAbbrIFax_Acs)
        Me.Panel313.Controls.Add(Me.lblAbbrFax_Acs)
        Me.Panel313.Controls.Add(Me.cmbItem03)
        Me.Panel313.Controls.Add(Me.lblAbbrEmail_Acs)
        Me.Panel313.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel313.Location = New System.Drawing.Point(0, 144)
        Me.Panel313.Name = "Panel313"
        Me.Panel313.Size = New System.Drawing.Size(564, 36)
        Me.Panel313.TabIndex = 2
        '
        'lblUserEmail_Acs
        '
        Me.lblUserEmail_Acs.Location = New System.Drawing.Point(221, 11)
        Me.lblUserEmail_Acs.Name = "lblUserEmail_Acs"
        Me.lblUserEmail_Acs.Size = New System.Drawing.Size(71, 16)
        Me.lblUserEmail_Acs.TabIndex = 3
        Me.lblUserEmail_Acs.Tag = ""
        Me.lblUserEmail_Acs.Text = "メールアドレス"
        '
        'lblAbbrIFax_Acs
        '
        Me.lblAbbrIFax_Acs.Location = New System.Drawing.Point(117, 11)
        Me.lblAbbrIFax_Acs.Name = "lblAbbrIFax_Acs"
        Me.lblAbbrIFax_Acs.Size = New System.Drawing.Size(104, 16)
        Me.lblAbbrIFax_Acs.TabIndex = 2
        Me.lblAbbrIFax_Acs.Tag = ""
        Me.lblAbbrIFax_Acs.Text = "インターネットファクス"
        '
        'lblAbbrFax_Acs
        '
        Me.lblAbbrFax_Acs.Location = New System.Drawing.Point(52, 11)
        Me.lblAbbrFax_Acs.Name = "lblAbbrFax_Acs"
        Me.lblAbbrFax_Acs.Size = New System.Drawing.Size(64, 16)
        Me.lblAbbrFax_Acs.TabIndex = 1
        Me.lblAbbrFax_Acs.Tag = ""
        Me.lblAbbrFax_Acs.Text = "ファクス番号"
        '
        'cmbItem03
        '
        Me.cmbItem03.Location = New System.Drawing.Point(300, 8)
        Me.cmbItem03.MaxLength = 64
        Me.cmbItem03.Name = "cmbItem03"
        Me.cmbItem03.Size = New System.Drawing.Size(250, 20)
        Me.cmbItem03.TabIndex = 4
        '
        'lblAbbrEmail_Acs
        '
        Me.lblAbbrEmail_Acs.Location = New System.Drawing.Point(10, 11)
        Me.lblAbbrEmail_Acs.Name = "lblAbbrEmail_Acs"
        Me.lblAbbrEmail_Acs.Size = New System.Drawing.Size(42, 16)
        Me.lblAbbrEmail_Acs.TabIndex = 0
        Me.lblAbbrEmail_Acs.Tag = ""
        Me.lblAbbrEmail_Acs.Text = "E-Mail"
        '
        'Panel312
        '
        Me.Panel312.Controls.Add(Me.grpPassWord)
        Me.Panel312.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel312.Location = New System.Drawing.Point(0, 32)
        Me.Panel312.Name = "Panel312"
        Me.Panel312.Size = New System.Drawing.Size(564, 112)
        Me.Panel312.TabIndex = 1
        '
        'grpPassWord
        '
        Me.grpPassWord.Controls.Add(Me.lblPassWord)
        Me.grpPassWord.Controls.Add(Me.txtPassWord)
        Me.grpPassWord.Controls.Add(Me.cmbPassword)
        Me.grpPassWord.Controls.Add(Me.rdoPasswordComboBox_Acs)
        Me.grpPassWord.Controls.Add(Me.chkPassword_Acs)
        Me.grpPassWord.Controls.Add(Me.rdoPasswordTextBox_Acs)
        Me.grpPassWord.Location = New System.Drawing.Point(6, 4)
        Me.grpPassWord.Name = "grpPassWord"
        Me.grpPassWord.Size = New System.Drawing.Size(554, 104)
        Me.grpPassWord.TabIndex = 0
        Me.grpPassWord.TabStop = False
        Me.grpPassWord.Text = "パスワードの設定"
        '
        'lblPassWord
        '
        Me.lblPassWord.Location = New System.Drawing.Point(400, 81)
        Me.lblPassWord.Name = "lblPassWord"
        Me.lblPassWord.Size = New System.Drawing.Size(148, 16)
        Me.lblPassWord.TabIndex = 5
        Me.lblPassWord.Tag = ""
        Me.lblPassWord.Text = "(半角英数8文字以内）"
        '
        'txtPassWord
        '
        Me.txtPassWord.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPassWord.Location = New System.Drawing.Point(294, 77)
        Me.txtPassWord.MaxLength = 64
        Me.txtPassWord.Name = "txtPassWord"
        Me.txtPassWord.Size = New System.Drawing.Size(250, 19)
        Me.txtPassWord.TabIndex = 4
        Me.txtPassWord.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtPassWord, "ToolTip")
        '
        'cmbPassword
        '
        Me.cmbPassword.Location = New System.Drawing.Point(294, 47)
        Me.cmbPassword.MaxLength = 64
        Me.cmbPassword.Name = "cmbPassword"
        Me.cmbPassword.Size = New System.Drawing.Size(250, 20)
        Me.cmbPassword.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbPassword, "ToolTip")
        '
        'rdoPasswordComboBox_Acs
        '
        Me.rdoPasswordComboBox_Acs.Checked = True
        Me.rdoPasswordComboBox_Acs.Location = New System.Drawing.Point(16, 49)
        Me.rdoPasswordComboBox_Acs.Name = "rdoPasswordComboBox_Acs"
        Me.rdoPasswordComboBox_Acs.Size = New System.Drawing.Size(272, 18)
        Me.rdoPasswordComboBox_Acs.TabIndex = 1
        Me.rdoPasswordComboBox_Acs.TabStop = True
        Me.rdoPasswordComboBox_Acs.Tag = "02175"
        Me.rdoPasswordComboBox_Acs.Text = "選択した属性から設定"
        Me.ToolTip1.SetToolTip(Me.rdoPasswordComboBox_Acs, "ToolTip")
        '
        'chkPassword_Acs
        '
        Me.chkPassword_Acs.Checked = True
        Me.chkPassword_Acs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPassword_Acs.Location = New System.Drawing.Point(8, 21)
        Me.chkPassword_Acs.Name = "chkPassword_Acs"
        Me.chkPassword_Acs.Size = New System.Drawing.Size(384, 18)
        Me.chkPassword_Acs.TabIndex = 0
        Me.chkPassword_Acs.Tag = ""
        Me.chkPassword_Acs.Text = "パスワードの取込みを行う。"
        Me.ToolTip1.SetToolTip(Me.chkPassword_Acs, "ToolTip")
        '
        'rdoPasswordTextBox_Acs
        '
        Me.rdoPasswordTextBox_Acs.Location = New System.Drawing.Point(16, 77)
        Me.rdoPasswordTextBox_Acs.Name = "rdoPasswordTextBox_Acs"
        Me.rdoPasswordTextBox_Acs.Size = New System.Drawing.Size(272, 18)
        Me.rdoPasswordTextBox_Acs.TabIndex = 3
        Me.rdoPasswordTextBox_Acs.Tag = "02177"
        Me.rdoPasswordTextBox_Acs.Text = "入力値を設定"
        Me.ToolTip1.SetToolTip(Me.rdoPasswordTextBox_Acs, "ToolTip")
        '
        'Panel311
        '
        Me.Panel311.Controls.Add(Me.lblUserName_Acs)
        Me.Panel311.Controls.Add(Me.lblTrackName_Acs)
        Me.Panel311.Controls.Add(Me.cmbItem01)
        Me.Panel311.Controls.Add(Me.lblAbbrName_Acs)
        Me.Panel311.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel311.Location = New System.Drawing.Point(0, 0)
        Me.Panel311.Name = "Panel311"
        Me.Panel311.Size = New System.Drawing.Size(564, 32)
        Me.Panel311.TabIndex = 0
        '
        'lblUserName_Acs
        '
        Me.lblUserName_Acs.Location = New System.Drawing.Point(196, 10)
        Me.lblUserName_Acs.Name = "lblUserName_Acs"
        Me.lblUserName_Acs.Size = New System.Drawing.Size(82, 16)
        Me.lblUserName_Acs.TabIndex = 2
        Me.lblUserName_Acs.Tag = ""
        Me.lblUserName_Acs.Text = "ユーザ名"
        '
        'lblTrackName_Acs
        '
        Me.lblTrackName_Acs.Location = New System.Drawing.Point(100, 10)
        Me.lblTrackName_Acs.Name = "lblTrackName_Acs"
        Me.lblTrackName_Acs.Size = New System.Drawing.Size(82, 16)
        Me.lblTrackName_Acs.TabIndex = 1
        Me.lblTrackName_Acs.Tag = ""
        Me.lblTrackName_Acs.Text = "部門名"
        '
        'cmbItem01
        '
        Me.cmbItem01.Location = New System.Drawing.Point(300, 7)
        Me.cmbItem01.MaxLength = 64
        Me.cmbItem01.Name = "cmbItem01"
        Me.cmbItem01.Size = New System.Drawing.Size(250, 20)
        Me.cmbItem01.TabIndex = 3
        '
        'lblAbbrName_Acs
        '
        Me.lblAbbrName_Acs.Location = New System.Drawing.Point(10, 9)
        Me.lblAbbrName_Acs.Name = "lblAbbrName_Acs"
        Me.lblAbbrName_Acs.Size = New System.Drawing.Size(82, 16)
        Me.lblAbbrName_Acs.TabIndex = 0
        Me.lblAbbrName_Acs.Tag = ""
        Me.lblAbbrName_Acs.Text = "宛先名"
        '
        'btnCodePageSetting_AcsD
        '
        Me.btnCodePageSetting_AcsD.Enabled = False
        Me.btnCodePageSetting_AcsD.Location = New System.Drawing.Point(456, 23)
        Me.btnCodePageSetting_AcsD.Name = "btnCodePageSetting_AcsD"
        Me.btnCodePageSetting_AcsD.Size = New System.Drawing.Size(108, 23)
        Me.btnCodePageSetting_AcsD.TabIndex = 5
        Me.btnCodePageSetting_AcsD.Text = "設定"
        Me.ToolTip1.SetToolTip(Me.btnCodePageSetting_AcsD, "ToolTip")
        Me.btnCodePageSetting_AcsD.Visible = False
        '
        'rdoCodePageManual_Acs
        '
        Me.rdoCodePageManual_Acs.Location = New System.Drawing.Point(304, 23)
        Me.rdoCodePageManual_Acs.Name = "rdoCodePageManual_Acs"
        Me.rdoCodePageManual_Acs.Size = New System.Drawing.Size(68, 18)
        Me.rdoCodePageManual_Acs.TabIndex = 3
        Me.rdoCodePageManual_Acs.Text = "その他"
        Me.ToolTip1.SetToolTip(Me.rdoCodePageManual_Acs, "ToolTip")
        Me.rdoCodePageManual_Acs.Visible = False
        '
        'rdoCodePageDefault_Acs
        '
        Me.rdoCodePageDefault_Acs.Checked = True
        Me.rdoCodePageDefault_Acs.Location = New System.Drawing.Point(16, 55)
        Me.rdoCodePageDefault_Acs.Name = "rdoCodePageDefault_Acs"
        Me.rdoCodePageDefault_Acs.Size = New System.Drawing.Size(284, 18)
        Me.rdoCodePageDefault_Acs.TabIndex = 1
        Me.rdoCodePageDefault_Acs.TabStop = True
        Me.rdoCodePageDefault_Acs.Text = "OS"
        Me.ToolTip1.SetToolTip(Me.rdoCodePageDefault_Acs, "ToolTip")
        '
        'rdoCodePageUtf8_Acs
        '
        Me.rdoCodePageUtf8_Acs.Location = New System.Drawing.Point(16, 27)
        Me.rdoCodePageUtf8_Acs.Name = "rdoCodePageUtf8_Acs"
        Me.rdoCodePageUtf8_Acs.Size = New System.Drawing.Size(284, 18)
        Me.rdoCodePageUtf8_Acs.TabIndex = 0
        Me.rdoCodePageUtf8_Acs.Text = "UTF-8"
        Me.ToolTip1.SetToolTip(Me.rdoCodePageUtf8_Acs, "ToolTip")
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.grpCodePage)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 256)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(594, 96)
        Me.Panel2.TabIndex = 1
        '
        'grpCodePage
        '
        Me.grpCodePage.Controls.Add(Me.btnCodePageSetting_AcsD)
        Me.grpCodePage.Controls.Add(Me.rdoCodePageManual_Acs)
        Me.grpCodePage.Controls.Add(Me.lblCodePageManual_No)
        Me.grpCodePage.Controls.Add(Me.lblCodePageDefault_No)
        Me.grpCodePage.Controls.Add(Me.rdoCodePageDefault_Acs)
        Me.grpCodePage.Controls.Add(Me.rdoCodePageUtf8_Acs)
        Me.grpCodePage.Location = New System.Drawing.Point(8, 7)
        Me.grpCodePage.Name = "grpCodePage"
        Me.grpCodePage.Size = New System.Drawing.Size(576, 85)
        Me.grpCodePage.TabIndex = 0
        Me.grpCodePage.TabStop = False
        Me.grpCodePage.Text = "Base64変換用のコードページ設定"
        '
        'lblCodePageManual_No
        '
        Me.lblCodePageManual_No.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCodePageManual_No.Enabled = False
        Me.lblCodePageManual_No.Location = New System.Drawing.Point(364, 23)
        Me.lblCodePageManual_No.Name = "lblCodePageManual_No"
        Me.lblCodePageManual_No.Size = New System.Drawing.Size(204, 22)
        Me.lblCodePageManual_No.TabIndex = 4
        Me.lblCodePageManual_No.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCodePageManual_No.Visible = False
        '
        'lblCodePageDefault_No
        '
        Me.lblCodePageDefault_No.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCodePageDefault_No.Location = New System.Drawing.Point(306, 51)
        Me.lblCodePageDefault_No.Name = "lblCodePageDefault_No"
        Me.lblCodePageDefault_No.Size = New System.Drawing.Size(252, 22)
        Me.lblCodePageDefault_No.TabIndex = 2
        Me.lblCodePageDefault_No.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = ""
        '
        'FLdifItemSetting
        '
        Me.AcceptButton = Me.btnNext_Acs
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(594, 408)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlWizardBottom)
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/ABU2_fileImport.html#LdapSelect")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "FLdifItemSetting"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "ファイルからの読込み　ウィザード　2/3"
        Me.pnlWizardBottom.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.grpItemSetting.ResumeLayout(False)
        Me.Panel31.ResumeLayout(False)
        Me.Panel314.ResumeLayout(False)
        Me.Panel313.ResumeLayout(False)
        Me.Panel312.ResumeLayout(False)
        Me.grpPassWord.ResumeLayout(False)
        Me.Panel311.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.grpCodePage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents grpPassWord As System.Windows.Forms.GroupBox
    Friend WithEvents txtPassWord As System.Windows.Forms.TextBox
    Friend WithEvents cmbItem01 As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel31 As System.Windows.Forms.Panel
    Friend WithEvents Panel314 As System.Windows.Forms.Panel
    Friend WithEvents Panel313 As System.Windows.Forms.Panel
    Friend WithEvents Panel312 As System.Windows.Forms.Panel
    Friend WithEvents Panel311 As System.Windows.Forms.Panel
    Friend WithEvents grpItemSetting As System.Windows.Forms.GroupBox
    Friend WithEvents cmbItem04 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbItem03 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPassword As System.Windows.Forms.ComboBox
    Friend WithEvents pnlWizardBottom As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents rdoPasswordComboBox_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents chkPassword_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents rdoPasswordTextBox_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents btnBack_Acs As System.Windows.Forms.Button
    Friend WithEvents btnNext_Acs As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents grpCodePage As System.Windows.Forms.GroupBox
    Friend WithEvents rdoCodePageUtf8_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCodePageDefault_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCodePageManual_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents btnCodePageSetting_AcsD As System.Windows.Forms.Button
    Friend WithEvents lblCodePageDefault_No As System.Windows.Forms.Label
    Friend WithEvents lblCodePageManual_No As System.Windows.Forms.Label
    Friend WithEvents lblPassWord As System.Windows.Forms.Label
    Friend WithEvents lblAbbrName_Acs As System.Windows.Forms.Label
    Friend WithEvents lblTrackName_Acs As System.Windows.Forms.Label
    Friend WithEvents lblUserName_Acs As System.Windows.Forms.Label
    Friend WithEvents lblAbbrEmail_Acs As System.Windows.Forms.Label
    Friend WithEvents lblUserEmail_Acs As System.Windows.Forms.Label
    Friend WithEvents lblAbbrIFax_Acs As System.Windows.Forms.Label
    Friend WithEvents lblAbbrFax_Acs As System.Windows.Forms.Label
    Friend WithEvents lblTrackLink_Acs As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
End Namespace
