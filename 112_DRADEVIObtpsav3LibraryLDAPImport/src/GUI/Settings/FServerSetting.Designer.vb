Namespace GUI.Settings
Partial Class FServerSetting
    Inherits DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.GUI.Base.FDialog

    'Form は Dispose をオーバーライドしてコンポーネントのリストをクリーンアップします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Public WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grpProperties As System.Windows.Forms.GroupBox
    Friend WithEvents txtTimeout As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxHitNo As System.Windows.Forms.TextBox
    Friend WithEvents chkSSL As System.Windows.Forms.CheckBox
    Friend WithEvents txtPortNo As System.Windows.Forms.TextBox
    Friend WithEvents txtSearchRoot As System.Windows.Forms.TextBox
    Friend WithEvents txtServerName As System.Windows.Forms.TextBox
    Friend WithEvents txtDirName As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents grpAuthenticationType As System.Windows.Forms.GroupBox
    Friend WithEvents txtConfirmPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents txtDomainName As System.Windows.Forms.TextBox
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblTimeout_Acs As System.Windows.Forms.Label
    Friend WithEvents lblMaxHitNo_Acs As System.Windows.Forms.Label
    Friend WithEvents lblPortNo_Acs As System.Windows.Forms.Label
    Friend WithEvents lblSearchRoot_Acs As System.Windows.Forms.Label
    Friend WithEvents lblServerName_Acs As System.Windows.Forms.Label
    Friend WithEvents lblDirectoryName_Acs As System.Windows.Forms.Label
    Friend WithEvents lblConfirmPassword_Acs As System.Windows.Forms.Label
    Friend WithEvents lblPassword_Acs As System.Windows.Forms.Label
    Friend WithEvents lblUserName_Acs As System.Windows.Forms.Label
    Friend WithEvents lblDomainName_Acs As System.Windows.Forms.Label
    Friend WithEvents optAuthenticationTypeNTLM_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents optAuthenticationTypeSimple_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents optAuthenticationTypeAnonymous_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents lblNecessary As System.Windows.Forms.Label
    Friend WithEvents lblPortNo As System.Windows.Forms.Label
    Friend WithEvents lblMaxHitNo As System.Windows.Forms.Label
    Friend WithEvents lblTimeout As System.Windows.Forms.Label

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.grpProperties = New System.Windows.Forms.GroupBox()
        Me.lblTimeout = New System.Windows.Forms.Label()
        Me.lblMaxHitNo = New System.Windows.Forms.Label()
        Me.lblPortNo = New System.Windows.Forms.Label()
        Me.txtTimeout = New System.Windows.Forms.TextBox()
        Me.txtMaxHitNo = New System.Windows.Forms.TextBox()
        Me.lblTimeout_Acs = New System.Windows.Forms.Label()
        Me.lblMaxHitNo_Acs = New System.Windows.Forms.Label()
        Me.chkSSL = New System.Windows.Forms.CheckBox()
        Me.txtPortNo = New System.Windows.Forms.TextBox()
        Me.lblPortNo_Acs = New System.Windows.Forms.Label()
        Me.txtSearchRoot = New System.Windows.Forms.TextBox()
        Me.lblSearchRoot_Acs = New System.Windows.Forms.Label()
        Me.txtServerName = New System.Windows.Forms.TextBox()
        Me.lblServerName_Acs = New System.Windows.Forms.Label()
        Me.txtDirName = New System.Windows.Forms.TextBox()
        Me.lblDirectoryName_Acs = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.txtConfirmPassword = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.txtDomainName = New System.Windows.Forms.TextBox()
        Me.optAuthenticationTypeNTLM_Acs = New System.Windows.Forms.RadioButton()
        Me.optAuthenticationTypeSimple_Acs = New System.Windows.Forms.RadioButton()
        Me.optAuthenticationTypeAnonymous_Acs = New System.Windows.Forms.RadioButton()
        Me.grpAuthenticationType = New System.Windows.Forms.GroupBox()
        Me.lblConfirmPassword_Acs = New System.Windows.Forms.Label()
        Me.lblPassword_Acs = New System.Windows.Forms.Label()
        Me.lblUserName_Acs = New System.Windows.Forms.Label()
        Me.lblDomainName_Acs = New System.Windows.Forms.Label()
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.lblNecessary = New System.Windows.Forms.Label()
        Me.grpProperties.SuspendLayout()
        Me.grpAuthenticationType.SuspendLayout()
        Me.SuspendLayout()
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "AdminToolHelp.chm"
        '
        'grpProperties
        '
        Me.grpProperties.Controls.Add(Me.lblTimeout)
        Me.grpProperties.Controls.Add(Me.lblMaxHitNo)
        Me.grpProperties.Controls.Add(Me.lblPortNo)
        Me.grpProperties.Controls.Add(Me.txtTimeout)
        Me.grpProperties.Controls.Add(Me.txtMaxHitNo)
        Me.grpProperties.Controls.Add(Me.lblTimeout_Acs)
        Me.grpProperties.Controls.Add(Me.lblMaxHitNo_Acs)
        Me.grpProperties.Controls.Add(Me.chkSSL)
        Me.grpProperties.Controls.Add(Me.txtPortNo)
        Me.grpProperties.Controls.Add(Me.lblPortNo_Acs)
        Me.grpProperties.Controls.Add(Me.txtSearchRoot)
        Me.grpProperties.Controls.Add(Me.lblSearchRoot_Acs)
        Me.grpProperties.Controls.Add(Me.txtServerName)
        Me.grpProperties.Controls.Add(Me.lblServerName_Acs)
        Me.grpProperties.Controls.Add(Me.txtDirName)
        Me.grpProperties.Controls.Add(Me.lblDirectoryName_Acs)
        Me.grpProperties.Location = New System.Drawing.Point(8, 25)
        Me.grpProperties.Name = "grpProperties"
        Me.grpProperties.Size = New System.Drawing.Size(578, 164)
        Me.grpProperties.TabIndex = 1
        Me.grpProperties.TabStop = False
        Me.grpProperties.Tag = "02290"
        Me.grpProperties.Text = "プロパティ"
        '
        'lblTimeout
        '
        Me.lblTimeout.Location = New System.Drawing.Point(332, 141)
        Me.lblTimeout.Name = "lblTimeout"
        Me.lblTimeout.Size = New System.Drawing.Size(220, 16)
        Me.lblTimeout.TabIndex = 15
        Me.lblTimeout.Tag = ""
        Me.lblTimeout.Text = "（1-120）"
        '
        'lblMaxHitNo
        '
        Me.lblMaxHitNo.Location = New System.Drawing.Point(332, 117)
        Me.lblMaxHitNo.Name = "lblMaxHitNo"
        Me.lblMaxHitNo.Size = New System.Drawing.Size(220, 16)
        Me.lblMaxHitNo.TabIndex = 12
        Me.lblMaxHitNo.Tag = ""
        Me.lblMaxHitNo.Text = "（1-9999）"
        '
        'lblPortNo
        '
        Me.lblPortNo.Location = New System.Drawing.Point(332, 93)
        Me.lblPortNo.Name = "lblPortNo"
        Me.lblPortNo.Size = New System.Drawing.Size(79, 16)
        Me.lblPortNo.TabIndex = 8
        Me.lblPortNo.Tag = ""
        Me.lblPortNo.Text = "(1-65535)"
        '
        'txtTimeout
        '
        Me.txtTimeout.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtTimeout.Location = New System.Drawing.Point(264, 136)
        Me.txtTimeout.MaxLength = 3
        Me.txtTimeout.Name = "txtTimeout"
        Me.txtTimeout.Size = New System.Drawing.Size(62, 19)
        Me.txtTimeout.TabIndex = 14
        Me.txtTimeout.Text = ""
        Me.txtTimeout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTimeout, "ToolTip")
        '
        'txtMaxHitNo
        '
        Me.txtMaxHitNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMaxHitNo.Location = New System.Drawing.Point(264, 112)
        Me.txtMaxHitNo.MaxLength = 4
        Me.txtMaxHitNo.Name = "txtMaxHitNo"
        Me.txtMaxHitNo.Size = New System.Drawing.Size(62, 19)
        Me.txtMaxHitNo.TabIndex = 11
        Me.txtMaxHitNo.Text = ""
        Me.txtMaxHitNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtMaxHitNo, "ToolTip")
        '
        'lblTimeout_Acs
        '
        Me.lblTimeout_Acs.Location = New System.Drawing.Point(8, 140)
        Me.lblTimeout_Acs.Name = "lblTimeout_Acs"
        Me.lblTimeout_Acs.Size = New System.Drawing.Size(248, 16)
        Me.lblTimeout_Acs.TabIndex = 13
        Me.lblTimeout_Acs.Tag = ""
        Me.lblTimeout_Acs.Text = "タイムアウト設定"
        '
        'lblMaxHitNo_Acs
        '
        Me.lblMaxHitNo_Acs.Location = New System.Drawing.Point(8, 116)
        Me.lblMaxHitNo_Acs.Name = "lblMaxHitNo_Acs"
        Me.lblMaxHitNo_Acs.Size = New System.Drawing.Size(248, 16)
        Me.lblMaxHitNo_Acs.TabIndex = 10
        Me.lblMaxHitNo_Acs.Tag = ""
        Me.lblMaxHitNo_Acs.Text = "検索最大数"
        '
        'chkSSL
        '
        Me.chkSSL.Location = New System.Drawing.Point(421, 90)
        Me.chkSSL.Name = "chkSSL"
        Me.chkSSL.Size = New System.Drawing.Size(128, 20)
        Me.chkSSL.TabIndex = 9
        Me.chkSSL.Tag = ""
        Me.chkSSL.Text = "SSL"
        Me.ToolTip1.SetToolTip(Me.chkSSL, "ToolTip")
        '
        'txtPortNo
        '
        Me.txtPortNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPortNo.Location = New System.Drawing.Point(264, 88)
        Me.txtPortNo.MaxLength = 5
        Me.txtPortNo.Name = "txtPortNo"
        Me.txtPortNo.Size = New System.Drawing.Size(62, 19)
        Me.txtPortNo.TabIndex = 7
        Me.txtPortNo.Text = ""
        Me.txtPortNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPortNo, "ToolTip")
        '
        'lblPortNo_Acs
        '
        Me.lblPortNo_Acs.Location = New System.Drawing.Point(8, 92)
        Me.lblPortNo_Acs.Name = "lblPortNo_Acs"
        Me.lblPortNo_Acs.Size = New System.Drawing.Size(248, 16)
        Me.lblPortNo_Acs.TabIndex = 6
        Me.lblPortNo_Acs.Tag = ""
        Me.lblPortNo_Acs.Text = "ポート番号"
        '
        'txtSearchRoot
        '
        Me.txtSearchRoot.Location = New System.Drawing.Point(264, 64)
        Me.txtSearchRoot.MaxLength = 512
        Me.txtSearchRoot.Name = "txtSearchRoot"
        Me.txtSearchRoot.Size = New System.Drawing.Size(304, 19)
        Me.txtSearchRoot.TabIndex = 5
        Me.txtSearchRoot.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtSearchRoot, "ToolTip")
        '
        'lblSearchRoot_Acs
        '
        Me.lblSearchRoot_Acs.Location = New System.Drawing.Point(8, 68)
        Me.lblSearchRoot_Acs.Name = "lblSearchRoot_Acs"
        Me.lblSearchRoot_Acs.Size = New System.Drawing.Size(248, 16)
        Me.lblSearchRoot_Acs.TabIndex = 4
        Me.lblSearchRoot_Acs.Tag = ""
        Me.lblSearchRoot_Acs.Text = "検索ベース"
        '
        'txtServerName
        '
        Me.txtServerName.Location = New System.Drawing.Point(264, 40)
        Me.txtServerName.MaxLength = 129
        Me.txtServerName.Name = "txtServerName"
        Me.txtServerName.Size = New System.Drawing.Size(304, 19)
        Me.txtServerName.TabIndex = 3
        Me.txtServerName.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtServerName, "ToolTip")
        '
        'lblServerName_Acs
        '
        Me.lblServerName_Acs.Location = New System.Drawing.Point(8, 44)
        Me.lblServerName_Acs.Name = "lblServerName_Acs"
        Me.lblServerName_Acs.Size = New System.Drawing.Size(248, 16)
        Me.lblServerName_Acs.TabIndex = 2
        Me.lblServerName_Acs.Tag = ""
        Me.lblServerName_Acs.Text = "サーバ名"
        '
        'txtDirName
        '
        Me.txtDirName.Location = New System.Drawing.Point(264, 16)
        Me.txtDirName.MaxLength = 32
        Me.txtDirName.Name = "txtDirName"
        Me.txtDirName.Size = New System.Drawing.Size(304, 19)
        Me.txtDirName.TabIndex = 1
        Me.txtDirName.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtDirName, "ToolTip")
        '
        'lblDirectoryName_Acs
        '
        Me.lblDirectoryName_Acs.Location = New System.Drawing.Point(8, 20)
        Me.lblDirectoryName_Acs.Name = "lblDirectoryName_Acs"
        Me.lblDirectoryName_Acs.Size = New System.Drawing.Size(248, 16)
        Me.lblDirectoryName_Acs.TabIndex = 0
        Me.lblDirectoryName_Acs.Tag = ""
        Me.lblDirectoryName_Acs.Text = "ディレクトリ名称"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(361, 376)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(108, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Tag = ""
        Me.btnOK.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.btnOK, "ToolTip")
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(479, 376)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Tag = ""
        Me.btnCancel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.btnCancel, "ToolTip")
        '
        'txtConfirmPassword
        '
        Me.txtConfirmPassword.Location = New System.Drawing.Point(264, 129)
        Me.txtConfirmPassword.MaxLength = 64
        Me.txtConfirmPassword.Name = "txtConfirmPassword"
        Me.txtConfirmPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirmPassword.Size = New System.Drawing.Size(304, 19)
        Me.txtConfirmPassword.TabIndex = 10
        Me.txtConfirmPassword.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtConfirmPassword, "ToolTip")
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(264, 103)
        Me.txtPassword.MaxLength = 64
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(304, 19)
        Me.txtPassword.TabIndex = 8
        Me.txtPassword.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtPassword, "ToolTip")
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(264, 77)
        Me.txtUserName.MaxLength = 255
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(304, 19)
        Me.txtUserName.TabIndex = 6
        Me.txtUserName.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtUserName, "ToolTip")
        '
        'txtDomainName
        '
        Me.txtDomainName.Location = New System.Drawing.Point(264, 50)
        Me.txtDomainName.MaxLength = 255
        Me.txtDomainName.Name = "txtDomainName"
        Me.txtDomainName.Size = New System.Drawing.Size(304, 19)
        Me.txtDomainName.TabIndex = 4
        Me.txtDomainName.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtDomainName, "ToolTip")
        '
        'optAuthenticationTypeNTLM_Acs
        '
        Me.optAuthenticationTypeNTLM_Acs.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.optAuthenticationTypeNTLM_Acs.Location = New System.Drawing.Point(264, 24)
        Me.optAuthenticationTypeNTLM_Acs.Name = "optAuthenticationTypeNTLM_Acs"
        Me.optAuthenticationTypeNTLM_Acs.Size = New System.Drawing.Size(216, 19)
        Me.optAuthenticationTypeNTLM_Acs.TabIndex = 2
        Me.optAuthenticationTypeNTLM_Acs.Tag = ""
        Me.optAuthenticationTypeNTLM_Acs.Text = "NTML"
        Me.optAuthenticationTypeNTLM_Acs.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ToolTip1.SetToolTip(Me.optAuthenticationTypeNTLM_Acs, "ToolTip")
        '
        'optAuthenticationTypeSimple_Acs
        '
        Me.optAuthenticationTypeSimple_Acs.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.optAuthenticationTypeSimple_Acs.Location = New System.Drawing.Point(140, 24)
        Me.optAuthenticationTypeSimple_Acs.Name = "optAuthenticationTypeSimple_Acs"
        Me.optAuthenticationTypeSimple_Acs.Size = New System.Drawing.Size(120, 19)
        Me.optAuthenticationTypeSimple_Acs.TabIndex = 1
        Me.optAuthenticationTypeSimple_Acs.Tag = ""
        Me.optAuthenticationTypeSimple_Acs.Text = "Simple"
        Me.optAuthenticationTypeSimple_Acs.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ToolTip1.SetToolTip(Me.optAuthenticationTypeSimple_Acs, "ToolTip")
        '
        'optAuthenticationTypeAnonymous_Acs
        '
        Me.optAuthenticationTypeAnonymous_Acs.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.optAuthenticationTypeAnonymous_Acs.Location = New System.Drawing.Point(8, 24)
        Me.optAuthenticationTypeAnonymous_Acs.Name = "optAuthenticationTypeAnonymous_Acs"
        Me.optAuthenticationTypeAnonymous_Acs.Size = New System.Drawing.Size(128, 19)
        Me.optAuthenticationTypeAnonymous_Acs.TabIndex = 0
        Me.optAuthenticationTypeAnonymous_Acs.Tag = ""
        Me.optAuthenticationTypeAnonymous_Acs.Text = "Anonymous"
        Me.optAuthenticationTypeAnonymous_Acs.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ToolTip1.SetToolTip(Me.optAuthenticationTypeAnonymous_Acs, "ToolTip")
        '
        'grpAuthenticationType
        '
        Me.grpAuthenticationType.Controls.Add(Me.txtConfirmPassword)
        Me.grpAuthenticationType.Controls.Add(Me.lblConfirmPassword_Acs)
        Me.grpAuthenticationType.Controls.Add(Me.txtPassword)
        Me.grpAuthenticationType.Controls.Add(Me.lblPassword_Acs)
        Me.grpAuthenticationType.Controls.Add(Me.txtUserName)
        Me.grpAuthenticationType.Controls.Add(Me.lblUserName_Acs)
        Me.grpAuthenticationType.Controls.Add(Me.txtDomainName)
        Me.grpAuthenticationType.Controls.Add(Me.lblDomainName_Acs)
        Me.grpAuthenticationType.Controls.Add(Me.optAuthenticationTypeNTLM_Acs)
        Me.grpAuthenticationType.Controls.Add(Me.optAuthenticationTypeSimple_Acs)
        Me.grpAuthenticationType.Controls.Add(Me.optAuthenticationTypeAnonymous_Acs)
        Me.grpAuthenticationType.Location = New System.Drawing.Point(8, 203)
        Me.grpAuthenticationType.Name = "grpAuthenticationType"
        Me.grpAuthenticationType.Size = New System.Drawing.Size(578, 157)
        Me.grpAuthenticationType.TabIndex = 2
        Me.grpAuthenticationType.TabStop = False
        Me.grpAuthenticationType.Tag = "02104"
        Me.grpAuthenticationType.Text = "認証方法"
        '
        'lblConfirmPassword_Acs
        '
        Me.lblConfirmPassword_Acs.Location = New System.Drawing.Point(6, 132)
        Me.lblConfirmPassword_Acs.Name = "lblConfirmPassword_Acs"
        Me.lblConfirmPassword_Acs.Size = New System.Drawing.Size(250, 16)
        Me.lblConfirmPassword_Acs.TabIndex = 9
        Me.lblConfirmPassword_Acs.Tag = ""
        Me.lblConfirmPassword_Acs.Text = "パスワード確認"
        Me.lblConfirmPassword_Acs.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblPassword_Acs
        '
        Me.lblPassword_Acs.Location = New System.Drawing.Point(6, 102)
        Me.lblPassword_Acs.Name = "lblPassword_Acs"
        Me.lblPassword_Acs.Size = New System.Drawing.Size(250, 20)
        Me.lblPassword_Acs.TabIndex = 7
        Me.lblPassword_Acs.Tag = ""
        Me.lblPassword_Acs.Text = "パスワード"
        Me.lblPassword_Acs.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblUserName_Acs
        '
        Me.lblUserName_Acs.Location = New System.Drawing.Point(6, 79)
        Me.lblUserName_Acs.Name = "lblUserName_Acs"
        Me.lblUserName_Acs.Size = New System.Drawing.Size(250, 17)
        Me.lblUserName_Acs.TabIndex = 5
        Me.lblUserName_Acs.Tag = ""
        Me.lblUserName_Acs.Text = "ユーザ名"
        Me.lblUserName_Acs.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblDomainName_Acs
        '
        Me.lblDomainName_Acs.Location = New System.Drawing.Point(6, 51)
        Me.lblDomainName_Acs.Name = "lblDomainName_Acs"
        Me.lblDomainName_Acs.Size = New System.Drawing.Size(250, 18)
        Me.lblDomainName_Acs.TabIndex = 3
        Me.lblDomainName_Acs.Tag = ""
        Me.lblDomainName_Acs.Text = "ドメイン名"
        Me.lblDomainName_Acs.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lnkHelp
        '
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lnkHelp.Location = New System.Drawing.Point(12, 380)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(88, 16)
        Me.lnkHelp.TabIndex = 5
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = "02611"
        Me.lnkHelp.Text = "Help"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNecessary
        '
        Me.lblNecessary.Location = New System.Drawing.Point(364, 8)
        Me.lblNecessary.Name = "lblNecessary"
        Me.lblNecessary.Size = New System.Drawing.Size(220, 16)
        Me.lblNecessary.TabIndex = 0
        Me.lblNecessary.Tag = ""
        Me.lblNecessary.Text = "*: 必須入力"
        Me.lblNecessary.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FServerSetting
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(594, 408)
        Me.Controls.Add(Me.lblNecessary)
        Me.Controls.Add(Me.grpProperties)
        Me.Controls.Add(Me.grpAuthenticationType)
        Me.Controls.Add(Me.lnkHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/PSDA_LDAP.html#ldapAccessSetting")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FServerSetting"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "LDAPサーバのアクセス設定"
        Me.grpProperties.ResumeLayout(False)
        Me.grpAuthenticationType.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
