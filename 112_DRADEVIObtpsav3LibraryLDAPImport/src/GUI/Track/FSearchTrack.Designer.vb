Namespace GUI.Track
Partial Class FSearchTrack
    Inherits DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.GUI.Base.FDialog

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grpFilter As System.Windows.Forms.GroupBox
    Friend WithEvents cmbDirectories As System.Windows.Forms.ComboBox
    Friend WithEvents grpPasswordSetting As System.Windows.Forms.GroupBox
    Friend WithEvents txtPassWord As System.Windows.Forms.TextBox
    Friend WithEvents grpTrack As System.Windows.Forms.GroupBox
    Friend WithEvents cmbTrackAttributeName As System.Windows.Forms.ComboBox
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblDirectories_Acs As System.Windows.Forms.Label
    Friend WithEvents lblTrack As System.Windows.Forms.Label
    Friend WithEvents chkPassword_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents rdoPasswordTextBox_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPasswordFromTrack_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents btnSetting_AcsD As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents rdoTrackFromOU_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTrackFromAttribute_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents btnBack_Acs As System.Windows.Forms.Button
    Friend WithEvents btnSearch_Acs As System.Windows.Forms.Button
    Friend WithEvents lblPasswordTextBox As System.Windows.Forms.Label

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblTitle = New System.Windows.Forms.Label
        Me.btnSetting_AcsD = New System.Windows.Forms.Button
        Me.grpFilter = New System.Windows.Forms.GroupBox
        Me.grpTrack = New System.Windows.Forms.GroupBox
        Me.lblTrack = New System.Windows.Forms.Label
        Me.rdoTrackFromAttribute_Acs = New System.Windows.Forms.RadioButton
        Me.rdoTrackFromOU_Acs = New System.Windows.Forms.RadioButton
        Me.cmbTrackAttributeName = New System.Windows.Forms.ComboBox
        Me.cmbDirectories = New System.Windows.Forms.ComboBox
        Me.lblDirectories_Acs = New System.Windows.Forms.Label
        Me.grpPasswordSetting = New System.Windows.Forms.GroupBox
        Me.lblPasswordTextBox = New System.Windows.Forms.Label
        Me.txtPassWord = New System.Windows.Forms.TextBox
        Me.rdoPasswordFromTrack_Acs = New System.Windows.Forms.RadioButton
        Me.rdoPasswordTextBox_Acs = New System.Windows.Forms.RadioButton
        Me.chkPassword_Acs = New System.Windows.Forms.CheckBox
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.lnkHelp = New System.Windows.Forms.LinkLabel
        Me.btnBack_Acs = New System.Windows.Forms.Button
        Me.btnSearch_Acs = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.grpFilter.SuspendLayout()
        Me.grpTrack.SuspendLayout()
        Me.grpPasswordSetting.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(8, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(580, 44)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Tag = ""
        Me.lblTitle.Text = "LDAPサーバから宛先を検索します。取り込む宛先タイプを選択してから、ディレクトリを選択して、検索条件を入力し検索ボタンで検索してください。" & _
            "（ディレクトリの選択個が無い場合は「LDAP設定」ボタンで行ってください。）"
        '
        'btnSetting_AcsD
        '
        Me.btnSetting_AcsD.Location = New System.Drawing.Point(315, 44)
        Me.btnSetting_AcsD.Name = "btnSetting_AcsD"
        Me.btnSetting_AcsD.Size = New System.Drawing.Size(248, 23)
        Me.btnSetting_AcsD.TabIndex = 2
        Me.btnSetting_AcsD.Tag = ""
        Me.btnSetting_AcsD.Text = "LDAP 設定"
        Me.ToolTip1.SetToolTip(Me.btnSetting_AcsD, "ToolTip")
        '
        'grpFilter
        '
        Me.grpFilter.Controls.Add(Me.grpTrack)
        Me.grpFilter.Controls.Add(Me.cmbDirectories)
        Me.grpFilter.Controls.Add(Me.btnSetting_AcsD)
        Me.grpFilter.Controls.Add(Me.lblDirectories_Acs)
        Me.grpFilter.Location = New System.Drawing.Point(8, 56)
        Me.grpFilter.Name = "grpFilter"
        Me.grpFilter.Size = New System.Drawing.Size(580, 176)
        Me.grpFilter.TabIndex = 1
        Me.grpFilter.TabStop = False
        Me.grpFilter.Tag = ""
        Me.grpFilter.Text = "検索"
        '
        'grpTrack
        '
        Me.grpTrack.Controls.Add(Me.lblTrack)
        Me.grpTrack.Controls.Add(Me.rdoTrackFromAttribute_Acs)
        Me.grpTrack.Controls.Add(Me.rdoTrackFromOU_Acs)
        Me.grpTrack.Controls.Add(Me.cmbTrackAttributeName)
        Me.grpTrack.Location = New System.Drawing.Point(8, 70)
        Me.grpTrack.Name = "grpTrack"
        Me.grpTrack.Size = New System.Drawing.Size(564, 98)
        Me.grpTrack.TabIndex = 3
        Me.grpTrack.TabStop = False
        Me.grpTrack.Text = "部門"
        '
        'lblTrack
        '
        Me.lblTrack.Location = New System.Drawing.Point(14, 21)
        Me.lblTrack.Name = "lblTrack"
        Me.lblTrack.Size = New System.Drawing.Size(296, 16)
        Me.lblTrack.TabIndex = 0
        Me.lblTrack.Text = "ディレクトリから部門データを取込みます。"
        '
        'rdoTrackFromAttribute_Acs
        '
        Me.rdoTrackFromAttribute_Acs.Location = New System.Drawing.Point(28, 70)
        Me.rdoTrackFromAttribute_Acs.Name = "rdoTrackFromAttribute_Acs"
        Me.rdoTrackFromAttribute_Acs.Size = New System.Drawing.Size(272, 16)
        Me.rdoTrackFromAttribute_Acs.TabIndex = 2
        Me.rdoTrackFromAttribute_Acs.Text = "属性から設定を行います。"
        Me.ToolTip1.SetToolTip(Me.rdoTrackFromAttribute_Acs, "ToolTip")
        '
        'rdoTrackFromOU_Acs
        '
        Me.rdoTrackFromOU_Acs.Checked = True
        Me.rdoTrackFromOU_Acs.Location = New System.Drawing.Point(28, 46)
        Me.rdoTrackFromOU_Acs.Name = "rdoTrackFromOU_Acs"
        Me.rdoTrackFromOU_Acs.Size = New System.Drawing.Size(272, 16)
        Me.rdoTrackFromOU_Acs.TabIndex = 1
        Me.rdoTrackFromOU_Acs.TabStop = True
        Me.rdoTrackFromOU_Acs.Text = "OUを取込みます。"
        Me.ToolTip1.SetToolTip(Me.rdoTrackFromOU_Acs, "ToolTip")
        '
        'cmbTrackAttributeName
        '
        Me.cmbTrackAttributeName.Location = New System.Drawing.Point(306, 67)
        Me.cmbTrackAttributeName.MaxLength = 64
        Me.cmbTrackAttributeName.Name = "cmbTrackAttributeName"
        Me.cmbTrackAttributeName.Size = New System.Drawing.Size(250, 20)
        Me.cmbTrackAttributeName.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmbTrackAttributeName, "ToolTip")
        '
        'cmbDirectories
        '
        Me.cmbDirectories.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDirectories.DropDownWidth = 200
        Me.cmbDirectories.Location = New System.Drawing.Point(314, 19)
        Me.cmbDirectories.Name = "cmbDirectories"
        Me.cmbDirectories.Size = New System.Drawing.Size(250, 20)
        Me.cmbDirectories.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbDirectories, "ToolTip")
        '
        'lblDirectories_Acs
        '
        Me.lblDirectories_Acs.Location = New System.Drawing.Point(11, 20)
        Me.lblDirectories_Acs.Name = "lblDirectories_Acs"
        Me.lblDirectories_Acs.Size = New System.Drawing.Size(305, 44)
        Me.lblDirectories_Acs.TabIndex = 0
        Me.lblDirectories_Acs.Tag = ""
        Me.lblDirectories_Acs.Text = "ディレクトリ名称"
        '
        'grpPasswordSetting
        '
        Me.grpPasswordSetting.Controls.Add(Me.lblPasswordTextBox)
        Me.grpPasswordSetting.Controls.Add(Me.txtPassWord)
        Me.grpPasswordSetting.Controls.Add(Me.rdoPasswordFromTrack_Acs)
        Me.grpPasswordSetting.Controls.Add(Me.rdoPasswordTextBox_Acs)
        Me.grpPasswordSetting.Controls.Add(Me.chkPassword_Acs)
        Me.grpPasswordSetting.Location = New System.Drawing.Point(8, 241)
        Me.grpPasswordSetting.Name = "grpPasswordSetting"
        Me.grpPasswordSetting.Size = New System.Drawing.Size(580, 97)
        Me.grpPasswordSetting.TabIndex = 2
        Me.grpPasswordSetting.TabStop = False
        Me.grpPasswordSetting.Tag = "02317"
        Me.grpPasswordSetting.Text = "パスワード設定"
        '
        'lblPasswordTextBox
        '
        Me.lblPasswordTextBox.Location = New System.Drawing.Point(416, 71)
        Me.lblPasswordTextBox.Name = "lblPasswordTextBox"
        Me.lblPasswordTextBox.Size = New System.Drawing.Size(156, 17)
        Me.lblPasswordTextBox.TabIndex = 4
        Me.lblPasswordTextBox.Tag = ""
        Me.lblPasswordTextBox.Text = "(半角英数8文字以内）"
        '
        'txtPassWord
        '
        Me.txtPassWord.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPassWord.Location = New System.Drawing.Point(315, 67)
        Me.txtPassWord.MaxLength = 8
        Me.txtPassWord.Name = "txtPassWord"
        Me.txtPassWord.Size = New System.Drawing.Size(97, 19)
        Me.txtPassWord.TabIndex = 3
        Me.txtPassWord.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtPassWord, "ToolTip")
        '
        'rdoPasswordFromTrack_Acs
        '
        Me.rdoPasswordFromTrack_Acs.Checked = True
        Me.rdoPasswordFromTrack_Acs.Location = New System.Drawing.Point(33, 43)
        Me.rdoPasswordFromTrack_Acs.Name = "rdoPasswordFromTrack_Acs"
        Me.rdoPasswordFromTrack_Acs.Size = New System.Drawing.Size(527, 18)
        Me.rdoPasswordFromTrack_Acs.TabIndex = 1
        Me.rdoPasswordFromTrack_Acs.TabStop = True
        Me.rdoPasswordFromTrack_Acs.Tag = "02175"
        Me.rdoPasswordFromTrack_Acs.Text = "上記で設定された部門名と同じ値を設定する。"
        Me.ToolTip1.SetToolTip(Me.rdoPasswordFromTrack_Acs, "ToolTip")
        '
        'rdoPasswordTextBox_Acs
        '
        Me.rdoPasswordTextBox_Acs.Location = New System.Drawing.Point(33, 68)
        Me.rdoPasswordTextBox_Acs.Name = "rdoPasswordTextBox_Acs"
        Me.rdoPasswordTextBox_Acs.Size = New System.Drawing.Size(279, 18)
        Me.rdoPasswordTextBox_Acs.TabIndex = 2
        Me.rdoPasswordTextBox_Acs.Tag = ""
        Me.rdoPasswordTextBox_Acs.Text = "入力値を一括設定する。"
        Me.ToolTip1.SetToolTip(Me.rdoPasswordTextBox_Acs, "ToolTip")
        '
        'chkPassword_Acs
        '
        Me.chkPassword_Acs.Checked = True
        Me.chkPassword_Acs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPassword_Acs.Location = New System.Drawing.Point(16, 19)
        Me.chkPassword_Acs.Name = "chkPassword_Acs"
        Me.chkPassword_Acs.Size = New System.Drawing.Size(324, 18)
        Me.chkPassword_Acs.TabIndex = 0
        Me.chkPassword_Acs.Tag = ""
        Me.chkPassword_Acs.Text = "パスワードの取り込みを行う。"
        Me.ToolTip1.SetToolTip(Me.chkPassword_Acs, "ToolTip")
        '
        'Panel9
        '
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.lnkHelp)
        Me.Panel9.Controls.Add(Me.btnBack_Acs)
        Me.Panel9.Controls.Add(Me.btnSearch_Acs)
        Me.Panel9.Controls.Add(Me.btnCancel)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel9.Location = New System.Drawing.Point(0, 360)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(594, 48)
        Me.Panel9.TabIndex = 3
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
        'btnSearch_Acs
        '
        Me.btnSearch_Acs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearch_Acs.Location = New System.Drawing.Point(350, 12)
        Me.btnSearch_Acs.Name = "btnSearch_Acs"
        Me.btnSearch_Acs.Size = New System.Drawing.Size(108, 23)
        Me.btnSearch_Acs.TabIndex = 0
        Me.btnSearch_Acs.Tag = ""
        Me.btnSearch_Acs.Text = "検索"
        Me.ToolTip1.SetToolTip(Me.btnSearch_Acs, "ToolTip")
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
        'FSearchTrack
        '
        Me.AcceptButton = Me.btnSearch_Acs
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(594, 408)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.grpPasswordSetting)
        Me.Controls.Add(Me.grpFilter)
        Me.Controls.Add(Me.lblTitle)
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/ABU2_ldapImport.html#SearchTrack")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FSearchTrack"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "LDAPディレクトリからの検索　ウィザード　2/3"
        Me.grpFilter.ResumeLayout(False)
        Me.grpTrack.ResumeLayout(False)
        Me.grpPasswordSetting.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
