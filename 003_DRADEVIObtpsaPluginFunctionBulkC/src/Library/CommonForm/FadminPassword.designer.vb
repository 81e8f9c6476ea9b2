Namespace Library.CommonForm
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FAdminPassword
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
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnDetail_AcsD = New System.Windows.Forms.Button()
        Me.chkApplyForOtherMFP_Acs = New System.Windows.Forms.CheckBox()
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.lblRegistName_No = New System.Windows.Forms.Label()
        Me.lblGroupName_No = New System.Windows.Forms.Label()
        Me.lblSysName_No = New System.Windows.Forms.Label()
        Me.lblSysname = New System.Windows.Forms.Label()
        Me.lblAddress_No = New System.Windows.Forms.Label()
        Me.lblModelName_No = New System.Windows.Forms.Label()
        Me.lblDeviceAddr = New System.Windows.Forms.Label()
        Me.lblModel = New System.Windows.Forms.Label()
        Me.lblGroup = New System.Windows.Forms.Label()
        Me.lblIPAddress = New System.Windows.Forms.Label()
        Me.lblTopDescription = New System.Windows.Forms.Label()
        Me.lblAdminPassword_Acs = New System.Windows.Forms.Label()
        Me.TLPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK_Acs = New System.Windows.Forms.Button()
        Me.btnCancel_Acs = New System.Windows.Forms.Button()
        Me.TLPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnDetail_AcsD
        '
        Me.btnDetail_AcsD.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDetail_AcsD.Location = New System.Drawing.Point(432, 254)
        Me.btnDetail_AcsD.Name = "btnDetail_AcsD"
        Me.HelpProvider1.SetShowHelp(Me.btnDetail_AcsD, True)
        Me.btnDetail_AcsD.Size = New System.Drawing.Size(144, 26)
        Me.btnDetail_AcsD.TabIndex = 37
        Me.btnDetail_AcsD.Text = "詳細設定(&D)..."
        Me.ToolTip1.SetToolTip(Me.btnDetail_AcsD, "装置との通信のための詳細設定を行います。")
        '
        'chkApplyForOtherMFP_Acs
        '
        Me.chkApplyForOtherMFP_Acs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkApplyForOtherMFP_Acs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkApplyForOtherMFP_Acs.Location = New System.Drawing.Point(14, 340)
        Me.chkApplyForOtherMFP_Acs.Name = "chkApplyForOtherMFP_Acs"
        Me.HelpProvider1.SetShowHelp(Me.chkApplyForOtherMFP_Acs, True)
        Me.chkApplyForOtherMFP_Acs.Size = New System.Drawing.Size(562, 24)
        Me.chkApplyForOtherMFP_Acs.TabIndex = 36
        Me.chkApplyForOtherMFP_Acs.Text = "以降の装置に同じ設定を適用する。"
        Me.ToolTip1.SetToolTip(Me.chkApplyForOtherMFP_Acs, "チェックすると、以降の装置の管理者パスワードに入力した値を設定します。")
        Me.chkApplyForOtherMFP_Acs.Visible = False
        '
        'lnkHelp
        '
        Me.lnkHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lnkHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lnkHelp.LinkArea = New System.Windows.Forms.LinkArea(0, 21)
        Me.lnkHelp.Location = New System.Drawing.Point(13, 386)
        Me.lnkHelp.Name = "lnkHelp"
        Me.HelpProvider1.SetShowHelp(Me.lnkHelp, True)
        Me.lnkHelp.Size = New System.Drawing.Size(100, 18)
        Me.lnkHelp.TabIndex = 35
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = "02611"
        Me.lnkHelp.Text = "ヘルプ(F1)              "
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lnkHelp, "ヘルプを表示します。")
        '
        'txtPassword
        '
        Me.txtPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPassword.Location = New System.Drawing.Point(268, 218)
        Me.txtPassword.MaxLength = 64
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.HelpProvider1.SetShowHelp(Me.txtPassword, True)
        Me.txtPassword.Size = New System.Drawing.Size(224, 19)
        Me.txtPassword.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.txtPassword, "管理者パスワードを入力して下さい。")
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "AdminToolHelp.chm"
        '
        'lblRegistName_No
        '
        Me.lblRegistName_No.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRegistName_No.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRegistName_No.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblRegistName_No.Location = New System.Drawing.Point(268, 40)
        Me.lblRegistName_No.Name = "lblRegistName_No"
        Me.HelpProvider1.SetShowHelp(Me.lblRegistName_No, True)
        Me.lblRegistName_No.Size = New System.Drawing.Size(308, 23)
        Me.lblRegistName_No.TabIndex = 24
        Me.lblRegistName_No.Text = "Label7"
        Me.lblRegistName_No.UseMnemonic = False
        '
        'lblGroupName_No
        '
        Me.lblGroupName_No.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGroupName_No.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGroupName_No.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGroupName_No.Location = New System.Drawing.Point(268, 75)
        Me.lblGroupName_No.Name = "lblGroupName_No"
        Me.HelpProvider1.SetShowHelp(Me.lblGroupName_No, True)
        Me.lblGroupName_No.Size = New System.Drawing.Size(308, 23)
        Me.lblGroupName_No.TabIndex = 26
        Me.lblGroupName_No.Text = "Label7"
        Me.lblGroupName_No.UseMnemonic = False
        '
        'lblSysName_No
        '
        Me.lblSysName_No.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSysName_No.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSysName_No.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSysName_No.Location = New System.Drawing.Point(268, 180)
        Me.lblSysName_No.Name = "lblSysName_No"
        Me.HelpProvider1.SetShowHelp(Me.lblSysName_No, True)
        Me.lblSysName_No.Size = New System.Drawing.Size(308, 23)
        Me.lblSysName_No.TabIndex = 32
        Me.lblSysName_No.Text = "Label7"
        Me.lblSysName_No.UseMnemonic = False
        '
        'lblSysname
        '
        Me.lblSysname.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSysname.Location = New System.Drawing.Point(13, 180)
        Me.lblSysname.Name = "lblSysname"
        Me.HelpProvider1.SetShowHelp(Me.lblSysname, True)
        Me.lblSysname.Size = New System.Drawing.Size(253, 26)
        Me.lblSysname.TabIndex = 31
        Me.lblSysname.Tag = My.Resources.Resources.DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonButtonCancelToolTip
        Me.lblSysname.Text = "装置名:"
        '
        'lblAddress_No
        '
        Me.lblAddress_No.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAddress_No.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAddress_No.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAddress_No.Location = New System.Drawing.Point(268, 145)
        Me.lblAddress_No.Name = "lblAddress_No"
        Me.HelpProvider1.SetShowHelp(Me.lblAddress_No, True)
        Me.lblAddress_No.Size = New System.Drawing.Size(308, 23)
        Me.lblAddress_No.TabIndex = 30
        Me.lblAddress_No.Text = "Label7"
        Me.lblAddress_No.UseMnemonic = False
        '
        'lblModelName_No
        '
        Me.lblModelName_No.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblModelName_No.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblModelName_No.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblModelName_No.Location = New System.Drawing.Point(268, 110)
        Me.lblModelName_No.Name = "lblModelName_No"
        Me.HelpProvider1.SetShowHelp(Me.lblModelName_No, True)
        Me.lblModelName_No.Size = New System.Drawing.Size(308, 23)
        Me.lblModelName_No.TabIndex = 28
        Me.lblModelName_No.Text = "Label6"
        Me.lblModelName_No.UseMnemonic = False
        '
        'lblDeviceAddr
        '
        Me.lblDeviceAddr.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDeviceAddr.Location = New System.Drawing.Point(13, 145)
        Me.lblDeviceAddr.Name = "lblDeviceAddr"
        Me.HelpProvider1.SetShowHelp(Me.lblDeviceAddr, True)
        Me.lblDeviceAddr.Size = New System.Drawing.Size(253, 27)
        Me.lblDeviceAddr.TabIndex = 29
        Me.lblDeviceAddr.Tag = My.Resources.Resources.DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonButtonCancelToolTip
        Me.lblDeviceAddr.Text = "装置アドレス:"
        '
        'lblModel
        '
        Me.lblModel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblModel.Location = New System.Drawing.Point(13, 110)
        Me.lblModel.Name = "lblModel"
        Me.HelpProvider1.SetShowHelp(Me.lblModel, True)
        Me.lblModel.Size = New System.Drawing.Size(253, 26)
        Me.lblModel.TabIndex = 27
        Me.lblModel.Tag = My.Resources.Resources.DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonButtonCancelToolTip
        Me.lblModel.Text = "モデル名:"
        '
        'lblGroup
        '
        Me.lblGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGroup.Location = New System.Drawing.Point(13, 75)
        Me.lblGroup.Name = "lblGroup"
        Me.HelpProvider1.SetShowHelp(Me.lblGroup, True)
        Me.lblGroup.Size = New System.Drawing.Size(253, 27)
        Me.lblGroup.TabIndex = 25
        Me.lblGroup.Tag = My.Resources.Resources.DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonButtonCancelToolTip
        Me.lblGroup.Text = "登録グループ名:"
        '
        'lblIPAddress
        '
        Me.lblIPAddress.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblIPAddress.Location = New System.Drawing.Point(13, 40)
        Me.lblIPAddress.Name = "lblIPAddress"
        Me.HelpProvider1.SetShowHelp(Me.lblIPAddress, True)
        Me.lblIPAddress.Size = New System.Drawing.Size(253, 26)
        Me.lblIPAddress.TabIndex = 23
        Me.lblIPAddress.Tag = My.Resources.Resources.DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonButtonCancelToolTip
        Me.lblIPAddress.Text = "登録名:"
        '
        'lblTopDescription
        '
        Me.lblTopDescription.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTopDescription.Location = New System.Drawing.Point(4, 10)
        Me.lblTopDescription.Name = "lblTopDescription"
        Me.HelpProvider1.SetShowHelp(Me.lblTopDescription, True)
        Me.lblTopDescription.Size = New System.Drawing.Size(572, 23)
        Me.lblTopDescription.TabIndex = 22
        Me.lblTopDescription.Text = "次の装置の管理者パスワードを入力して下さい。"
        '
        'lblAdminPassword_Acs
        '
        Me.lblAdminPassword_Acs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAdminPassword_Acs.Location = New System.Drawing.Point(13, 218)
        Me.lblAdminPassword_Acs.Name = "lblAdminPassword_Acs"
        Me.HelpProvider1.SetShowHelp(Me.lblAdminPassword_Acs, True)
        Me.lblAdminPassword_Acs.Size = New System.Drawing.Size(253, 26)
        Me.lblAdminPassword_Acs.TabIndex = 33
        Me.lblAdminPassword_Acs.Tag = "02957"
        Me.lblAdminPassword_Acs.Text = "管理者パスワード(&A):"
        '
        'TLPanel
        '
        Me.TLPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TLPanel.ColumnCount = 2
        Me.TLPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPanel.Controls.Add(Me.btnOK_Acs, 0, 0)
        Me.TLPanel.Controls.Add(Me.btnCancel_Acs, 1, 0)
        Me.TLPanel.Location = New System.Drawing.Point(347, 376)
        Me.TLPanel.Name = "TLPanel"
        Me.TLPanel.RowCount = 1
        Me.TLPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TLPanel.Size = New System.Drawing.Size(241, 35)
        Me.TLPanel.TabIndex = 0
        '
        'btnOK_Acs
        '
        Me.btnOK_Acs.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK_Acs.Location = New System.Drawing.Point(6, 4)
        Me.btnOK_Acs.Name = "btnOK_Acs"
        Me.btnOK_Acs.Size = New System.Drawing.Size(108, 26)
        Me.btnOK_Acs.TabIndex = 0
        Me.btnOK_Acs.Text = "OK"
        '
        'btnCancel_Acs
        '
        Me.btnCancel_Acs.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel_Acs.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel_Acs.Location = New System.Drawing.Point(126, 4)
        Me.btnCancel_Acs.Name = "btnCancel_Acs"
        Me.btnCancel_Acs.Size = New System.Drawing.Size(108, 26)
        Me.btnCancel_Acs.TabIndex = 1
        Me.btnCancel_Acs.Text = "キャンセル"
        '
        'FAdminPassword
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(594, 415)
        Me.Controls.Add(Me.btnDetail_AcsD)
        Me.Controls.Add(Me.chkApplyForOtherMFP_Acs)
        Me.Controls.Add(Me.lblRegistName_No)
        Me.Controls.Add(Me.lblGroupName_No)
        Me.Controls.Add(Me.lblSysName_No)
        Me.Controls.Add(Me.lblSysname)
        Me.Controls.Add(Me.lblAddress_No)
        Me.Controls.Add(Me.lblModelName_No)
        Me.Controls.Add(Me.lblDeviceAddr)
        Me.Controls.Add(Me.lblModel)
        Me.Controls.Add(Me.lblGroup)
        Me.Controls.Add(Me.lblIPAddress)
        Me.Controls.Add(Me.lblTopDescription)
        Me.Controls.Add(Me.lnkHelp)
        Me.Controls.Add(Me.lblAdminPassword_Acs)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.TLPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/PSDA_EditRegDevice.html#adminpassword")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FAdminPassword"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FAdminPassword"
        Me.TLPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TLPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK_Acs As System.Windows.Forms.Button
    Friend WithEvents btnCancel_Acs As System.Windows.Forms.Button
    Friend WithEvents btnDetail_AcsD As System.Windows.Forms.Button
    Friend WithEvents chkApplyForOtherMFP_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents lblRegistName_No As System.Windows.Forms.Label
    Friend WithEvents lblGroupName_No As System.Windows.Forms.Label
    Friend WithEvents lblSysName_No As System.Windows.Forms.Label
    Friend WithEvents lblSysname As System.Windows.Forms.Label
    Friend WithEvents lblAddress_No As System.Windows.Forms.Label
    Friend WithEvents lblModelName_No As System.Windows.Forms.Label
    Friend WithEvents lblDeviceAddr As System.Windows.Forms.Label
    Friend WithEvents lblModel As System.Windows.Forms.Label
    Friend WithEvents lblGroup As System.Windows.Forms.Label
    Friend WithEvents lblIPAddress As System.Windows.Forms.Label
    Friend WithEvents lblTopDescription As System.Windows.Forms.Label
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents lblAdminPassword_Acs As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
End Class
End Namespace
