Namespace Library.CommonForm
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FCommunicationSetting
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TLPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK_Acs = New System.Windows.Forms.Button()
        Me.btnCancel_Acs = New System.Windows.Forms.Button()
        Me.lblUserDescription = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.txtOpenApiUserName = New System.Windows.Forms.TextBox()
        Me.txtOpenApiPassword = New System.Windows.Forms.TextBox()
        Me.lblPassword_Acs = New System.Windows.Forms.Label()
        Me.pnlPassword = New System.Windows.Forms.Panel()
        Me.lblUserName_Acs = New System.Windows.Forms.Label()
        Me.grpUserSetting = New System.Windows.Forms.GroupBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.TLPanel.SuspendLayout()
        Me.pnlPassword.SuspendLayout()
        Me.grpUserSetting.SuspendLayout()
        Me.SuspendLayout()
        '
        'TLPanel
        '
        Me.TLPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TLPanel.ColumnCount = 2
        Me.TLPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPanel.Controls.Add(Me.btnOK_Acs, 0, 0)
        Me.TLPanel.Controls.Add(Me.btnCancel_Acs, 1, 0)
        Me.TLPanel.Location = New System.Drawing.Point(216, 196)
        Me.TLPanel.Name = "TLPanel"
        Me.TLPanel.RowCount = 1
        Me.TLPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPanel.Size = New System.Drawing.Size(246, 39)
        Me.TLPanel.TabIndex = 0
        '
        'btnOK_Acs
        '
        Me.btnOK_Acs.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK_Acs.Location = New System.Drawing.Point(7, 6)
        Me.btnOK_Acs.Name = "btnOK_Acs"
        Me.btnOK_Acs.Size = New System.Drawing.Size(108, 26)
        Me.btnOK_Acs.TabIndex = 0
        Me.btnOK_Acs.Text = "OK"
        '
        'btnCancel_Acs
        '
        Me.btnCancel_Acs.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel_Acs.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel_Acs.Location = New System.Drawing.Point(130, 6)
        Me.btnCancel_Acs.Name = "btnCancel_Acs"
        Me.btnCancel_Acs.Size = New System.Drawing.Size(108, 26)
        Me.btnCancel_Acs.TabIndex = 1
        Me.btnCancel_Acs.Text = "キャンセル"
        '
        'lblUserDescription
        '
        Me.lblUserDescription.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUserDescription.Location = New System.Drawing.Point(7, 20)
        Me.lblUserDescription.Name = "lblUserDescription"
        Me.HelpProvider1.SetShowHelp(Me.lblUserDescription, True)
        Me.lblUserDescription.Size = New System.Drawing.Size(438, 48)
        Me.lblUserDescription.TabIndex = 0
        Me.lblUserDescription.Text = "デフォルトでは設定されていません。変更している場合のみ入力して下さい。"
        '
        'lnkHelp
        '
        Me.lnkHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lnkHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lnkHelp.Location = New System.Drawing.Point(13, 215)
        Me.lnkHelp.Name = "lnkHelp"
        Me.HelpProvider1.SetShowHelp(Me.lnkHelp, True)
        Me.lnkHelp.Size = New System.Drawing.Size(100, 16)
        Me.lnkHelp.TabIndex = 10
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = "02611"
        Me.lnkHelp.Text = "ヘルプ(F1)              "
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lnkHelp, "ヘルプを表示します。")
        '
        'txtOpenApiUserName
        '
        Me.txtOpenApiUserName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtOpenApiUserName.Location = New System.Drawing.Point(254, 11)
        Me.txtOpenApiUserName.MaxLength = 64
        Me.txtOpenApiUserName.Name = "txtOpenApiUserName"
        Me.HelpProvider1.SetShowHelp(Me.txtOpenApiUserName, True)
        Me.txtOpenApiUserName.Size = New System.Drawing.Size(100, 19)
        Me.txtOpenApiUserName.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtOpenApiUserName, "OpenAPIのユーザ名を入力してください。")
        '
        'txtOpenApiPassword
        '
        Me.txtOpenApiPassword.Location = New System.Drawing.Point(254, 48)
        Me.txtOpenApiPassword.MaxLength = 64
        Me.txtOpenApiPassword.Name = "txtOpenApiPassword"
        Me.txtOpenApiPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.HelpProvider1.SetShowHelp(Me.txtOpenApiPassword, True)
        Me.txtOpenApiPassword.Size = New System.Drawing.Size(100, 19)
        Me.txtOpenApiPassword.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtOpenApiPassword, "OpenAPIのパスワードを入力してください。")
        '
        'lblPassword_Acs
        '
        Me.lblPassword_Acs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPassword_Acs.Location = New System.Drawing.Point(5, 47)
        Me.lblPassword_Acs.Name = "lblPassword_Acs"
        Me.HelpProvider1.SetShowHelp(Me.lblPassword_Acs, True)
        Me.lblPassword_Acs.Size = New System.Drawing.Size(245, 23)
        Me.lblPassword_Acs.TabIndex = 2
        Me.lblPassword_Acs.Text = "OpenAPIパスワード(&I):"
        '
        'pnlPassword
        '
        Me.pnlPassword.Controls.Add(Me.lblPassword_Acs)
        Me.pnlPassword.Controls.Add(Me.txtOpenApiUserName)
        Me.pnlPassword.Controls.Add(Me.lblUserName_Acs)
        Me.pnlPassword.Controls.Add(Me.txtOpenApiPassword)
        Me.pnlPassword.Location = New System.Drawing.Point(2, 74)
        Me.pnlPassword.Name = "pnlPassword"
        Me.HelpProvider1.SetShowHelp(Me.pnlPassword, True)
        Me.pnlPassword.Size = New System.Drawing.Size(444, 85)
        Me.pnlPassword.TabIndex = 2
        '
        'lblUserName_Acs
        '
        Me.lblUserName_Acs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUserName_Acs.Location = New System.Drawing.Point(5, 8)
        Me.lblUserName_Acs.Name = "lblUserName_Acs"
        Me.HelpProvider1.SetShowHelp(Me.lblUserName_Acs, True)
        Me.lblUserName_Acs.Size = New System.Drawing.Size(245, 23)
        Me.lblUserName_Acs.TabIndex = 0
        Me.lblUserName_Acs.Text = "OpenAPIユーザ名(&U):"
        '
        'grpUserSetting
        '
        Me.grpUserSetting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpUserSetting.Controls.Add(Me.pnlPassword)
        Me.grpUserSetting.Controls.Add(Me.lblUserDescription)
        Me.grpUserSetting.Location = New System.Drawing.Point(7, 8)
        Me.grpUserSetting.Name = "grpUserSetting"
        Me.HelpProvider1.SetShowHelp(Me.grpUserSetting, True)
        Me.grpUserSetting.Size = New System.Drawing.Size(451, 167)
        Me.grpUserSetting.TabIndex = 9
        Me.grpUserSetting.TabStop = False
        Me.grpUserSetting.Text = "OpenAPI接続設定"
        '
        'FCommunicationSetting
        '
        Me.AcceptButton = Me.btnOK_Acs
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.btnCancel_Acs
        Me.ClientSize = New System.Drawing.Size(465, 243)
        Me.Controls.Add(Me.lnkHelp)
        Me.Controls.Add(Me.grpUserSetting)
        Me.Controls.Add(Me.TLPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/PSDA_EditRegDevice.html#Detail")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FCommunicationSetting"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FCommunicationSetting"
        Me.TLPanel.ResumeLayout(False)
        Me.pnlPassword.ResumeLayout(False)
        Me.pnlPassword.PerformLayout()
        Me.grpUserSetting.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TLPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK_Acs As System.Windows.Forms.Button
    Friend WithEvents btnCancel_Acs As System.Windows.Forms.Button
    Friend WithEvents lblUserDescription As System.Windows.Forms.Label
    Public WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblPassword_Acs As System.Windows.Forms.Label
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlPassword As System.Windows.Forms.Panel
    Friend WithEvents txtOpenApiUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblUserName_Acs As System.Windows.Forms.Label
    Friend WithEvents txtOpenApiPassword As System.Windows.Forms.TextBox
    Friend WithEvents grpUserSetting As System.Windows.Forms.GroupBox
End Class
End Namespace
