Namespace GUI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInputPassword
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

    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Protected WithEvents btnOK As System.Windows.Forms.Button
    Protected WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtUserID_Acs As Library.FormControl.SylaRix.PsaTextBox
    Friend WithEvents txtPassWord_Acs As Library.FormControl.SylaRix.PsaTextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lnkHelp = New System.Windows.Forms.LinkLabel
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.txtUserID_Acs = New Library.FormControl.SylaRix.PsaTextBox
        Me.txtPassWord_Acs = New Library.FormControl.SylaRix.PsaTextBox
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(8, 4)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(376, 28)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Tag = "20785"
        Me.lblTitle.Text = "装置のログインに必要な情報を入力してください。"
        '
        'lnkHelp
        '
        Me.lnkHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lnkHelp.Location = New System.Drawing.Point(15, 115)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(85, 16)
        Me.lnkHelp.TabIndex = 3
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = "02611"
        Me.lnkHelp.Text = "ヘルプ(F1)"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(188, 110)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(88, 26)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Tag = "10001"
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(284, 110)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 26)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Tag = "10002"
        Me.btnCancel.Text = "キャンセル"
        '
        'txtUserID_Acs
        '
        Me.txtUserID_Acs.CheckType = Library.Check.Status.Type.NoOperation
        Me.txtUserID_Acs.Label = "ユーザＩＤ(&U):"
        Me.txtUserID_Acs.LabelAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtUserID_Acs.LabelResource = "20002"
        Me.txtUserID_Acs.LabelSize = New System.Drawing.Size(176, 20)
        Me.txtUserID_Acs.Location = New System.Drawing.Point(16, 40)
        Me.txtUserID_Acs.Name = "txtUserID_Acs"
        Me.txtUserID_Acs.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtUserID_Acs.ProhibitCharacters = ""
        Me.txtUserID_Acs.Size = New System.Drawing.Size(356, 20)
        Me.txtUserID_Acs.TabIndex = 1
        Me.txtUserID_Acs.Tag = "20002"
        '
        'txtPassWord_Acs
        '
        Me.txtPassWord_Acs.CheckType = Library.Check.Status.Type.NoOperation
        Me.txtPassWord_Acs.Label = "パスワード(&P):"
        Me.txtPassWord_Acs.LabelAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtPassWord_Acs.LabelResource = "20003"
        Me.txtPassWord_Acs.LabelSize = New System.Drawing.Size(176, 20)
        Me.txtPassWord_Acs.Location = New System.Drawing.Point(16, 64)
        Me.txtPassWord_Acs.Name = "txtPassWord_Acs"
        Me.txtPassWord_Acs.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassWord_Acs.ProhibitCharacters = ""
        Me.txtPassWord_Acs.Size = New System.Drawing.Size(356, 20)
        Me.txtPassWord_Acs.TabIndex = 2
        Me.txtPassWord_Acs.Tag = "20003"
        '
        'frmInputPassword
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(392, 146)
        Me.Controls.Add(Me.txtPassWord_Acs)
        Me.Controls.Add(Me.txtUserID_Acs)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lnkHelp)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/ABU2_deviceImport.html#readPWD")
        Me.Name = "frmInputPassword"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "旧機種へのログイン画面"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
