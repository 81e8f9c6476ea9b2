Namespace GUI.Structured
Partial Class FStructuredTextItemSetting
    Inherits FileImportLibEmPPh10.GUI.Base.FDialog

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New ComponentModel.Container
        Me.pnlWizardBottom = New System.Windows.Forms.Panel
        Me.lnkHelp = New System.Windows.Forms.LinkLabel
        Me.btnBack_Acs = New System.Windows.Forms.Button
        Me.btnNext_Acs = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.grpItemSetting = New System.Windows.Forms.GroupBox
        Me.Panel31 = New System.Windows.Forms.Panel
        Me.Panel314 = New System.Windows.Forms.Panel
        Me.cmbItem04 = New System.Windows.Forms.ComboBox
        Me.lblTrackLink_Acs = New System.Windows.Forms.Label
        Me.Panel313 = New System.Windows.Forms.Panel
        Me.lblUserEmail_Acs = New System.Windows.Forms.Label
        Me.lblAbbrIFax_Acs = New System.Windows.Forms.Label
        Me.lblAbbrFax_Acs = New System.Windows.Forms.Label
        Me.lblAbbrEmail_Acs = New System.Windows.Forms.Label
        Me.cmbItem03 = New System.Windows.Forms.ComboBox
        Me.Panel312 = New System.Windows.Forms.Panel
        Me.grpPassWord = New System.Windows.Forms.GroupBox
        Me.lblPasswordTextBox = New System.Windows.Forms.Label
        Me.txtPassWord = New System.Windows.Forms.TextBox
        Me.cmbPassWord = New System.Windows.Forms.ComboBox
        Me.rdoPasswordComboBox_Acs = New System.Windows.Forms.RadioButton
        Me.chkPassword_Acs = New System.Windows.Forms.CheckBox
        Me.rdoPasswordTextBox_Acs = New System.Windows.Forms.RadioButton
        Me.Panel311 = New System.Windows.Forms.Panel
        Me.lblUserName_Acs = New System.Windows.Forms.Label
        Me.lblTrackName_Acs = New System.Windows.Forms.Label
        Me.cmbItem012 = New System.Windows.Forms.ComboBox
        Me.cmbItem011 = New System.Windows.Forms.ComboBox
        Me.lblAbbrName_Acs = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtDelimiter = New System.Windows.Forms.TextBox
        Me.lblDelimiter_Acs = New System.Windows.Forms.Label
        Me.Panel21 = New System.Windows.Forms.Panel
        Me.lblNecessary = New System.Windows.Forms.Label
        Me.grpDelimiter = New System.Windows.Forms.GroupBox
        Me.lblDelimiter = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.pnlWizardBottom.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.grpItemSetting.SuspendLayout()
        Me.Panel31.SuspendLayout()
        Me.Panel314.SuspendLayout()
        Me.Panel313.SuspendLayout()
        Me.Panel312.SuspendLayout()
        Me.grpPassWord.SuspendLayout()
        Me.Panel311.SuspendLayout()
        Me.Panel21.SuspendLayout()
        Me.grpDelimiter.SuspendLayout()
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
        Me.lnkHelp.Tag = "02611"
        Me.lnkHelp.Text = "Help"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnBack_Acs
        '
        Me.btnBack_Acs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack_Acs.Location = New System.Drawing.Point(244, 12)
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
        Me.btnNext_Acs.Location = New System.Drawing.Point(352, 12)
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
        Me.btnCancel.Location = New System.Drawing.Point(476, 12)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Tag = ""
        Me.btnCancel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.btnCancel, "ToolTip")
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.grpItemSetting)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 64)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(594, 276)
        Me.Panel3.TabIndex = 1
        '
        'grpItemSetting
        '
        Me.grpItemSetting.Controls.Add(Me.Panel31)
        Me.grpItemSetting.Location = New System.Drawing.Point(8, 7)
        Me.grpItemSetting.Name = "grpItemSetting"
        Me.grpItemSetting.Size = New System.Drawing.Size(576, 261)
        Me.grpItemSetting.TabIndex = 0
        Me.grpItemSetting.TabStop = False
        Me.grpItemSetting.Text = "ファイルの名称、読み込むファクス番号に対応するアトリビュートを選択してください。"
        '
        'Panel31
        '
        Me.Panel31.Controls.Add(Me.Panel314)
        Me.Panel31.Controls.Add(Me.Panel313)
        Me.Panel31.Controls.Add(Me.Panel312)
        Me.Panel31.Controls.Add(Me.Panel311)
        Me.Panel31.Location = New System.Drawing.Point(4, 20)
        Me.Panel31.Name = "Panel31"
        Me.Panel31.Size = New System.Drawing.Size(564, 232)
        Me.Panel31.TabIndex = 19
        '
        'Panel314
        '
        Me.Panel314.Controls.Add(Me.cmbItem04)
        Me.Panel314.Controls.Add(Me.lblTrackLink_Acs)
        Me.Panel314.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel314.Location = New System.Drawing.Point(0, 200)
        Me.Panel314.Name = "Panel314"
        Me.Panel314.Size = New System.Drawing.Size(564, 28)
        Me.Panel314.TabIndex = 3
        '
        'cmbItem04
        '
        Me.cmbItem04.Location = New System.Drawing.Point(300, 5)
        Me.cmbItem04.MaxLength = 64
        Me.cmbItem04.Name = "cmbItem04"
        Me.cmbItem04.Size = New System.Drawing.Size(250, 20)
        Me.cmbItem04.TabIndex = 1
        '
        'lblTrackLink_Acs
        '
        Me.lblTrackLink_Acs.Location = New System.Drawing.Point(15, 8)
        Me.lblTrackLink_Acs.Name = "lblTrackLink_Acs"
        Me.lblTrackLink_Acs.Size = New System.Drawing.Size(281, 15)
        Me.lblTrackLink_Acs.TabIndex = 0
        Me.lblTrackLink_Acs.Tag = ""
        Me.lblTrackLink_Acs.Text = "Name"
        '
        'Panel313
        '
        Me.Panel313.Controls.Add(Me.lblUserEmail_Acs)
        Me.Panel313.Controls.Add(Me.lblAbbrIFax_Acs)
        Me.Panel313.Controls.Add(Me.lblAbbrFax_Acs)
        Me.Panel313.Controls.Add(Me.lblAbbrEmail_Acs)
        Me.Panel313.Controls.Add(Me.cmbItem03)
        Me.Panel313.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel313.Location = New System.Drawing.Point(0, 168)
        Me.Panel313.Name = "Panel313"
        Me.Panel313.Size = New System.Drawing.Size(564, 32)
        Me.Panel313.TabIndex = 2
        '
        'lblUserEmail_Acs
        '
        Me.lblUserEmail_Acs.Location = New System.Drawing.Point(225, 9)
        Me.lblUserEmail_Acs.Name = "lblUserEmail_Acs"
        Me.lblUserEmail_Acs.Size = New System.Drawing.Size(71, 16)
        Me.lblUserEmail_Acs.TabIndex = 3
        Me.lblUserEmail_Acs.Tag = ""
        Me.lblUserEmail_Acs.Text = "メールアドレス"
        '
        'lblAbbrIFax_Acs
        '
        Me.lblAbbrIFax_Acs.Location = New System.Drawing.Point(121, 9)
        Me.lblAbbrIFax_Acs.Name = "lblAbbrIFax_Acs"
        Me.lblAbbrIFax_Acs.Size = New System.Drawing.Size(104, 16)
        Me.lblAbbrIFax_Acs.TabIndex = 2
        Me.lblAbbrIFax_Acs.Tag = ""
        Me.lblAbbrIFax_Acs.Text = "インターネットファクス"
        '
        'lblAbbrFax_Acs
        '
        Me.lblAbbrFax_Acs.Location = New System.Drawing.Point(56, 9)
        Me.lblAbbrFax_Acs.Name = "lblAbbrFax_Acs"
        Me.lblAbbrFax_Acs.Size = New System.Drawing.Size(64, 16)
        Me.lblAbbrFax_Acs.TabIndex = 1
        Me.lblAbbrFax_Acs.Tag = ""
        Me.lblAbbrFax_Acs.Text = "ファクス番号"
        '
        'lblAbbrEmail_Acs
        '
        Me.lblAbbrEmail_Acs.Location = New System.Drawing.Point(14, 9)
        Me.lblAbbrEmail_Acs.Name = "lblAbbrEmail_Acs"
        Me.lblAbbrEmail_Acs.Size = New System.Drawing.Size(42, 16)
        Me.lblAbbrEmail_Acs.TabIndex = 0
        Me.lblAbbrEmail_Acs.Tag = ""
        Me.lblAbbrEmail_Acs.Text = "E-Mail"
        '
        'cmbItem03
        '
        Me.cmbItem03.Location = New System.Drawing.Point(300, 6)
        Me.cmbItem03.MaxLength = 64
        Me.cmbItem03.Name = "cmbItem03"
        Me.cmbItem03.Size = New System.Drawing.Size(250, 20)
        Me.cmbItem03.TabIndex = 4
        '
        'Panel312
        '
        Me.Panel312.Controls.Add(Me.grpPassWord)
        Me.Panel312.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel312.Location = New System.Drawing.Point(0, 56)
        Me.Panel312.Name = "Panel312"
        Me.Panel312.Size = New System.Drawing.Size(564, 112)
        Me.Panel312.TabIndex = 1
        '
        'grpPassWord
        '
        Me.grpPassWord.Controls.Add(Me.lblPasswordTextBox)
        Me.grpPassWord.Controls.Add(Me.txtPassWord)
        Me.grpPassWord.Controls.Add(Me.cmbPassWord)
        Me.grpPassWord.Controls.Add(Me.rdoPasswordComboBox_Acs)
        Me.grpPassWord.Controls.Add(Me.chkPassword_Acs)
        Me.grpPassWord.Controls.Add(Me.rdoPasswordTextBox_Acs)
        Me.grpPassWord.Location = New System.Drawing.Point(6, 4)
        Me.grpPassWord.Name = "grpPassWord"
        Me.grpPassWord.Size = New System.Drawing.Size(554, 100)
        Me.grpPassWord.TabIndex = 0
        Me.grpPassWord.TabStop = False
        Me.grpPassWord.Text = "パスワードの設定"
        '
        'lblPasswordTextBox
        '
        Me.lblPasswordTextBox.Location = New System.Drawing.Point(399, 74)
        Me.lblPasswordTextBox.Name = "lblPasswordTextBox"
        Me.lblPasswordTextBox.Size = New System.Drawing.Size(148, 16)
        Me.lblPasswordTextBox.TabIndex = 5
        Me.lblPasswordTextBox.Tag = ""
        Me.lblPasswordTextBox.Text = "(半角英数8文字以内）"
        '
        'txtPassWord
        '
        Me.txtPassWord.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPassWord.Location = New System.Drawing.Point(297, 70)
        Me.txtPassWord.MaxLength = 64
        Me.txtPassWord.Name = "txtPassWord"
        Me.txtPassWord.Size = New System.Drawing.Size(250, 19)
        Me.txtPassWord.TabIndex = 4
        Me.txtPassWord.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtPassWord, "ToolTip")
        '
        'cmbPassWord
        '
        Me.cmbPassWord.ItemHeight = 12
        Me.cmbPassWord.Location = New System.Drawing.Point(297, 42)
        Me.cmbPassWord.MaxLength = 64
        Me.cmbPassWord.Name = "cmbPassWord"
        Me.cmbPassWord.Size = New System.Drawing.Size(250, 20)
        Me.cmbPassWord.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbPassWord, "ToolTip")
        '
        'rdoPasswordComboBox_Acs
        '
        Me.rdoPasswordComboBox_Acs.Checked = True
        Me.rdoPasswordComboBox_Acs.Location = New System.Drawing.Point(8, 43)
        Me.rdoPasswordComboBox_Acs.Name = "rdoPasswordComboBox_Acs"
        Me.rdoPasswordComboBox_Acs.Size = New System.Drawing.Size(286, 25)
        Me.rdoPasswordComboBox_Acs.TabIndex = 1
        Me.rdoPasswordComboBox_Acs.TabStop = True
        Me.rdoPasswordComboBox_Acs.Text = "選択した属性から設定"
        Me.ToolTip1.SetToolTip(Me.rdoPasswordComboBox_Acs, "ToolTip")
        '
        'chkPassword_Acs
        '
        Me.chkPassword_Acs.Checked = True
        Me.chkPassword_Acs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPassword_Acs.Location = New System.Drawing.Point(8, 20)
        Me.chkPassword_Acs.Name = "chkPassword_Acs"
        Me.chkPassword_Acs.Size = New System.Drawing.Size(342, 18)
        Me.chkPassword_Acs.TabIndex = 0
        Me.chkPassword_Acs.Text = "パスワードの取込みを行う。"
        Me.ToolTip1.SetToolTip(Me.chkPassword_Acs, "ToolTip")
        '
        'rdoPasswordTextBox_Acs
        '
        Me.rdoPasswordTextBox_Acs.Location = New System.Drawing.Point(8, 70)
        Me.rdoPasswordTextBox_Acs.Name = "rdoPasswordTextBox_Acs"
        Me.rdoPasswordTextBox_Acs.Size = New System.Drawing.Size(286, 25)
        Me.rdoPasswordTextBox_Acs.TabIndex = 3
        Me.rdoPasswordTextBox_Acs.Text = "入力値を設定"
        Me.ToolTip1.SetToolTip(Me.rdoPasswordTextBox_Acs, "ToolTip")
        '
        'Panel311
        '
        Me.Panel311.Controls.Add(Me.lblUserName_Acs)
        Me.Panel311.Controls.Add(Me.lblTrackName_Acs)
        Me.Panel311.Controls.Add(Me.cmbItem012)
        Me.Panel311.Controls.Add(Me.cmbItem011)
        Me.Panel311.Controls.Add(Me.lblAbbrName_Acs)
        Me.Panel311.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel311.Location = New System.Drawing.Point(0, 0)
        Me.Panel311.Name = "Panel311"
        Me.Panel311.Size = New System.Drawing.Size(564, 56)
        Me.Panel311.TabIndex = 0
        '
        'lblUserName_Acs
        '
        Me.lblUserName_Acs.Location = New System.Drawing.Point(207, 9)
        Me.lblUserName_Acs.Name = "lblUserName_Acs"
        Me.lblUserName_Acs.Size = New System.Drawing.Size(82, 16)
        Me.lblUserName_Acs.TabIndex = 2
        Me.lblUserName_Acs.Tag = ""
        Me.lblUserName_Acs.Text = "ユーザ名"
        '
        'lblTrackName_Acs
        '
        Me.lblTrackName_Acs.Location = New System.Drawing.Point(111, 9)
        Me.lblTrackName_Acs.Name = "lblTrackName_Acs"
        Me.lblTrackName_Acs.Size = New System.Drawing.Size(82, 16)
        Me.lblTrackName_Acs.TabIndex = 1
        Me.lblTrackName_Acs.Tag = ""
        Me.lblTrackName_Acs.Text = "部門名"
        '
        'cmbItem012
        '
        Me.cmbItem012.Location = New System.Drawing.Point(300, 30)
        Me.cmbItem012.MaxLength = 64
        Me.cmbItem012.Name = "cmbItem012"
        Me.cmbItem012.Size = New System.Drawing.Size(250, 20)
        Me.cmbItem012.TabIndex = 4
        '
        'cmbItem011
        '
        Me.cmbItem011.Location = New System.Drawing.Point(300, 6)
        Me.cmbItem011.MaxLength = 64
        Me.cmbItem011.Name = "cmbItem011"
        Me.cmbItem011.Size = New System.Drawing.Size(250, 20)
        Me.cmbItem011.TabIndex = 3
        '
        'lblAbbrName_Acs
        '
        Me.lblAbbrName_Acs.Location = New System.Drawing.Point(14, 9)
        Me.lblAbbrName_Acs.Name = "lblAbbrName_Acs"
        Me.lblAbbrName_Acs.Size = New System.Drawing.Size(89, 16)
        Me.lblAbbrName_Acs.TabIndex = 0
        Me.lblAbbrName_Acs.Tag = ""
        Me.lblAbbrName_Acs.Text = "宛先名"
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(594, 0)
        Me.Panel1.TabIndex = 1
        '
        'txtDelimiter
        '
        Me.txtDelimiter.Location = New System.Drawing.Point(304, 14)
        Me.txtDelimiter.MaxLength = 3
        Me.txtDelimiter.Name = "txtDelimiter"
        Me.txtDelimiter.Size = New System.Drawing.Size(48, 19)
        Me.txtDelimiter.TabIndex = 1
        Me.txtDelimiter.Text = "12"
        Me.txtDelimiter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtDelimiter, "ToolTip")
        '
        'lblDelimiter_Acs
        '
        Me.lblDelimiter_Acs.Location = New System.Drawing.Point(19, 19)
        Me.lblDelimiter_Acs.Name = "lblDelimiter_Acs"
        Me.lblDelimiter_Acs.Size = New System.Drawing.Size(189, 16)
        Me.lblDelimiter_Acs.TabIndex = 0
        Me.lblDelimiter_Acs.Tag = ""
        Me.lblDelimiter_Acs.Text = "区切り文字コード"
        '
        'Panel21
        '
        Me.Panel21.Controls.Add(Me.lblNecessary)
        Me.Panel21.Controls.Add(Me.grpDelimiter)
        Me.Panel21.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel21.Location = New System.Drawing.Point(0, 0)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Size = New System.Drawing.Size(594, 64)
        Me.Panel21.TabIndex = 0
        '
        'lblNecessary
        '
        Me.lblNecessary.Location = New System.Drawing.Point(448, 8)
        Me.lblNecessary.Name = "lblNecessary"
        Me.lblNecessary.Size = New System.Drawing.Size(136, 16)
        Me.lblNecessary.TabIndex = 0
        Me.lblNecessary.Tag = ""
        Me.lblNecessary.Text = "*: 必須入力"
        Me.lblNecessary.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'grpDelimiter
        '
        Me.grpDelimiter.Controls.Add(Me.lblDelimiter)
        Me.grpDelimiter.Controls.Add(Me.txtDelimiter)
        Me.grpDelimiter.Controls.Add(Me.lblDelimiter_Acs)
        Me.grpDelimiter.Location = New System.Drawing.Point(8, 23)
        Me.grpDelimiter.Name = "grpDelimiter"
        Me.grpDelimiter.Size = New System.Drawing.Size(576, 39)
        Me.grpDelimiter.TabIndex = 1
        Me.grpDelimiter.TabStop = False
        Me.grpDelimiter.Text = "ファイルの区切り文字コード設定"
        '
        'lblDelimiter
        '
        Me.lblDelimiter.Location = New System.Drawing.Point(360, 18)
        Me.lblDelimiter.Name = "lblDelimiter"
        Me.lblDelimiter.Size = New System.Drawing.Size(52, 16)
        Me.lblDelimiter.TabIndex = 2
        Me.lblDelimiter.Tag = ""
        Me.lblDelimiter.Text = "(1-127)"
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = ""
        '
        'FStructuredTextItemSetting
        '
        Me.AcceptButton = Me.btnNext_Acs
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(594, 408)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.pnlWizardBottom)
        Me.Controls.Add(Me.Panel21)
        Me.Controls.Add(Me.Panel1)
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/ABU2_fileImport.html#NotesSelect")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "FStructuredTextItemSetting"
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
        Me.Panel21.ResumeLayout(False)
        Me.grpDelimiter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents grpPassWord As System.Windows.Forms.GroupBox
    Friend WithEvents txtPassWord As System.Windows.Forms.TextBox
    Friend WithEvents cmbPassWord As System.Windows.Forms.ComboBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel31 As System.Windows.Forms.Panel
    Friend WithEvents cmbItem03 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbItem04 As System.Windows.Forms.ComboBox
    Friend WithEvents grpItemSetting As System.Windows.Forms.GroupBox
    Friend WithEvents Panel314 As System.Windows.Forms.Panel
    Friend WithEvents Panel313 As System.Windows.Forms.Panel
    Friend WithEvents Panel312 As System.Windows.Forms.Panel
    Friend WithEvents Panel311 As System.Windows.Forms.Panel
    Friend WithEvents txtDelimiter As System.Windows.Forms.TextBox
    Friend WithEvents Panel21 As System.Windows.Forms.Panel
    Friend WithEvents cmbItem012 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbItem011 As System.Windows.Forms.ComboBox
    Friend WithEvents pnlWizardBottom As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents rdoPasswordComboBox_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents chkPassword_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents rdoPasswordTextBox_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents lblDelimiter_Acs As System.Windows.Forms.Label
    Friend WithEvents btnBack_Acs As System.Windows.Forms.Button
    Friend WithEvents btnNext_Acs As System.Windows.Forms.Button
    Friend WithEvents grpDelimiter As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblPasswordTextBox As System.Windows.Forms.Label
    Friend WithEvents lblDelimiter As System.Windows.Forms.Label
    Friend WithEvents lblNecessary As System.Windows.Forms.Label
    Friend WithEvents lblUserName_Acs As System.Windows.Forms.Label
    Friend WithEvents lblTrackName_Acs As System.Windows.Forms.Label
    Friend WithEvents lblAbbrName_Acs As System.Windows.Forms.Label
    Friend WithEvents lblUserEmail_Acs As System.Windows.Forms.Label
    Friend WithEvents lblAbbrIFax_Acs As System.Windows.Forms.Label
    Friend WithEvents lblAbbrFax_Acs As System.Windows.Forms.Label
    Friend WithEvents lblAbbrEmail_Acs As System.Windows.Forms.Label
    Friend WithEvents lblTrackLink_Acs As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
End Namespace
