Namespace GUI.MdiChild.AdminSetting.Network.Ipsec
Partial Class FPfsSetting
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents lblNecessary As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtName As GUI.UserComponent.PsaInputText
    Friend WithEvents lblName_Acs As System.Windows.Forms.Label
    Friend WithEvents lblIpsecAddrType_Acs As System.Windows.Forms.Label
    Friend WithEvents rdoRange_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoUnicast_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSubnet_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents lblIpAddress_Acs As System.Windows.Forms.Label
    Friend WithEvents lblSubnet_Acs As System.Windows.Forms.Label
    Friend WithEvents lblFromAddress_Acs As System.Windows.Forms.Label
    Friend WithEvents lblToAddress_Acs As System.Windows.Forms.Label
    Friend WithEvents txtPreSharedKey As GUI.UserComponent.PsaInputText
    Friend WithEvents txtKeyId As GUI.UserComponent.PsaInputText
    Friend WithEvents lblKeyId_Acs As System.Windows.Forms.Label
    Friend WithEvents txtIpAddress As GUI.UserComponent.PsaInputText
    Friend WithEvents txtSubnet As GUI.UserComponent.PsaInputText
    Friend WithEvents txtFromAddress As GUI.UserComponent.PsaInputText
    Friend WithEvents txtToAddress As GUI.UserComponent.PsaInputText
    Friend WithEvents grpPreSharedKey As System.Windows.Forms.GroupBox
    Friend WithEvents rdoAscii_Ace As System.Windows.Forms.RadioButton
    Friend WithEvents rdoHex_Ace As System.Windows.Forms.RadioButton
    Friend WithEvents lblPreSharedKey_Acs As System.Windows.Forms.Label
    Friend WithEvents lblPreSharedKeyString As System.Windows.Forms.Label
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.lblNecessary = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.txtName = New GUI.UserComponent.PsaInputText()
        Me.lblName_Acs = New System.Windows.Forms.Label()
        Me.lblIpsecAddrType_Acs = New System.Windows.Forms.Label()
        Me.rdoRange_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoUnicast_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoSubnet_Acs = New System.Windows.Forms.RadioButton()
        Me.lblIpAddress_Acs = New System.Windows.Forms.Label()
        Me.lblSubnet_Acs = New System.Windows.Forms.Label()
        Me.lblFromAddress_Acs = New System.Windows.Forms.Label()
        Me.lblToAddress_Acs = New System.Windows.Forms.Label()
        Me.txtPreSharedKey = New GUI.UserComponent.PsaInputText()
        Me.txtKeyId = New GUI.UserComponent.PsaInputText()
        Me.lblKeyId_Acs = New System.Windows.Forms.Label()
        Me.txtIpAddress = New GUI.UserComponent.PsaInputText()
        Me.txtSubnet = New GUI.UserComponent.PsaInputText()
        Me.txtFromAddress = New GUI.UserComponent.PsaInputText()
        Me.txtToAddress = New GUI.UserComponent.PsaInputText()
        Me.grpPreSharedKey = New System.Windows.Forms.GroupBox()
        Me.rdoAscii_Ace = New System.Windows.Forms.RadioButton()
        Me.rdoHex_Ace = New System.Windows.Forms.RadioButton()
        Me.lblPreSharedKey_Acs = New System.Windows.Forms.Label()
        Me.lblPreSharedKeyString = New System.Windows.Forms.Label()
        Me.pnlButtons.SuspendLayout()
        Me.grpPreSharedKey.SuspendLayout()
        Me.SuspendLayout()
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = My.Resources.Resources.DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Network_MfpFtpSetting_pnlDetail_grpSetting_ctlFtpPortNo_txtData_lblSupplement_ToolTip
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
        Me.lblNecessary.Location = New System.Drawing.Point(120, 7)
        Me.lblNecessary.Name = "lblNecessary"
        Me.lblNecessary.Size = New System.Drawing.Size(232, 32)
        Me.lblNecessary.TabIndex = 1
        Me.lblNecessary.Tag = "40689"
        Me.lblNecessary.Text = "*: 必須入力"
        Me.lblNecessary.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(358, 10)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(108, 26)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Tag = "02274"
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(472, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 26)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Tag = "02124"
        Me.btnCancel.Text = "キャンセル"
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnOK)
        Me.pnlButtons.Controls.Add(Me.lnkHelp)
        Me.pnlButtons.Controls.Add(Me.lblNecessary)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Location = New System.Drawing.Point(0, 365)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(592, 48)
        Me.pnlButtons.TabIndex = 17
        '
        'txtName
        '
        Me.txtName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.Location = New System.Drawing.Point(185, 5)
        Me.txtName.MaxLength = 32767
        Me.txtName.Name = "txtName"
        Me.txtName.PasswordChar = ChrW(0)
        Me.txtName.Size = New System.Drawing.Size(399, 20)
        Me.txtName.SupplementText = "(10文字以内)"
        Me.txtName.TabIndex = 1
        Me.txtName.TextReadOnly = False
        '
        'lblName_Acs
        '
        Me.lblName_Acs.Location = New System.Drawing.Point(8, 9)
        Me.lblName_Acs.Name = "lblName_Acs"
        Me.lblName_Acs.Size = New System.Drawing.Size(171, 23)
        Me.lblName_Acs.TabIndex = 0
        Me.lblName_Acs.Text = "グループ名:"
        '
        'lblIpsecAddrType_Acs
        '
        Me.lblIpsecAddrType_Acs.Location = New System.Drawing.Point(8, 32)
        Me.lblIpsecAddrType_Acs.Name = "lblIpsecAddrType_Acs"
        Me.lblIpsecAddrType_Acs.Size = New System.Drawing.Size(171, 30)
        Me.lblIpsecAddrType_Acs.TabIndex = 2
        Me.lblIpsecAddrType_Acs.Text = "アドレス指定方法:"
        '
        'rdoRange_Acs
        '
        Me.rdoRange_Acs.Location = New System.Drawing.Point(185, 62)
        Me.rdoRange_Acs.Name = "rdoRange_Acs"
        Me.rdoRange_Acs.Size = New System.Drawing.Size(279, 24)
        Me.rdoRange_Acs.TabIndex = 4
        Me.rdoRange_Acs.Text = "範囲指定"
        Me.rdoRange_Acs.UseVisualStyleBackColor = True
        '
        'rdoUnicast_Acs
        '
        Me.rdoUnicast_Acs.Checked = True
        Me.rdoUnicast_Acs.Location = New System.Drawing.Point(185, 32)
        Me.rdoUnicast_Acs.Name = "rdoUnicast_Acs"
        Me.rdoUnicast_Acs.Size = New System.Drawing.Size(279, 24)
        Me.rdoUnicast_Acs.TabIndex = 3
        Me.rdoUnicast_Acs.TabStop = True
        Me.rdoUnicast_Acs.Text = "単一指定"
        Me.rdoUnicast_Acs.UseVisualStyleBackColor = True
        '
        'rdoSubnet_Acs
        '
        Me.rdoSubnet_Acs.Location = New System.Drawing.Point(185, 92)
        Me.rdoSubnet_Acs.Name = "rdoSubnet_Acs"
        Me.rdoSubnet_Acs.Size = New System.Drawing.Size(279, 24)
        Me.rdoSubnet_Acs.TabIndex = 5
        Me.rdoSubnet_Acs.Text = "サブネットマスク指定"
        Me.rdoSubnet_Acs.UseVisualStyleBackColor = True
        '
        'lblIpAddress_Acs
        '
        Me.lblIpAddress_Acs.Location = New System.Drawing.Point(8, 125)
        Me.lblIpAddress_Acs.Name = "lblIpAddress_Acs"
        Me.lblIpAddress_Acs.Size = New System.Drawing.Size(171, 23)
        Me.lblIpAddress_Acs.TabIndex = 6
        Me.lblIpAddress_Acs.Text = "IPアドレス:"
        '
        'lblSubnet_Acs
        '
        Me.lblSubnet_Acs.Location = New System.Drawing.Point(8, 150)
        Me.lblSubnet_Acs.Name = "lblSubnet_Acs"
        Me.lblSubnet_Acs.Size = New System.Drawing.Size(171, 23)
        Me.lblSubnet_Acs.TabIndex = 8
        Me.lblSubnet_Acs.Text = "サブネットマスク:"
        '
        'lblFromAddress_Acs
        '
        Me.lblFromAddress_Acs.Location = New System.Drawing.Point(8, 175)
        Me.lblFromAddress_Acs.Name = "lblFromAddress_Acs"
        Me.lblFromAddress_Acs.Size = New System.Drawing.Size(171, 23)
        Me.lblFromAddress_Acs.TabIndex = 10
        Me.lblFromAddress_Acs.Text = "From IPアドレス:"
        '
        'lblToAddress_Acs
        '
        Me.lblToAddress_Acs.Location = New System.Drawing.Point(8, 200)
        Me.lblToAddress_Acs.Name = "lblToAddress_Acs"
        Me.lblToAddress_Acs.Size = New System.Drawing.Size(171, 23)
        Me.lblToAddress_Acs.TabIndex = 12
        Me.lblToAddress_Acs.Text = "To IPアドレス:"
        '
        'txtPreSharedKey
        '
        Me.txtPreSharedKey.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPreSharedKey.Location = New System.Drawing.Point(193, 78)
        Me.txtPreSharedKey.MaxLength = 32767
        Me.txtPreSharedKey.Name = "txtPreSharedKey"
        Me.txtPreSharedKey.PasswordChar = ChrW(0)
        Me.txtPreSharedKey.Size = New System.Drawing.Size(354, 20)
        Me.txtPreSharedKey.SupplementText = "(64文字以内)"
        Me.txtPreSharedKey.TabIndex = 4
        Me.txtPreSharedKey.TextReadOnly = False
        '
        'txtKeyId
        '
        Me.txtKeyId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtKeyId.Location = New System.Drawing.Point(185, 226)
        Me.txtKeyId.MaxLength = 32767
        Me.txtKeyId.Name = "txtKeyId"
        Me.txtKeyId.PasswordChar = ChrW(0)
        Me.txtKeyId.Size = New System.Drawing.Size(399, 20)
        Me.txtKeyId.SupplementText = "(64文字以内)"
        Me.txtKeyId.TabIndex = 15
        Me.txtKeyId.TextReadOnly = False
        '
        'lblKeyId_Acs
        '
        Me.lblKeyId_Acs.Location = New System.Drawing.Point(8, 226)
        Me.lblKeyId_Acs.Name = "lblKeyId_Acs"
        Me.lblKeyId_Acs.Size = New System.Drawing.Size(171, 23)
        Me.lblKeyId_Acs.TabIndex = 14
        Me.lblKeyId_Acs.Text = "Key ID:"
        '
        'txtIpAddress
        '
        Me.txtIpAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIpAddress.Location = New System.Drawing.Point(185, 125)
        Me.txtIpAddress.MaxLength = 32767
        Me.txtIpAddress.Name = "txtIpAddress"
        Me.txtIpAddress.PasswordChar = ChrW(0)
        Me.txtIpAddress.Size = New System.Drawing.Size(399, 20)
        Me.txtIpAddress.SupplementText = "(64文字以内)"
        Me.txtIpAddress.TabIndex = 7
        Me.txtIpAddress.TextReadOnly = False
        '
        'txtSubnet
        '
        Me.txtSubnet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSubnet.Location = New System.Drawing.Point(185, 150)
        Me.txtSubnet.MaxLength = 32767
        Me.txtSubnet.Name = "txtSubnet"
        Me.txtSubnet.PasswordChar = ChrW(0)
        Me.txtSubnet.Size = New System.Drawing.Size(399, 20)
        Me.txtSubnet.SupplementText = "(64文字以内)"
        Me.txtSubnet.TabIndex = 9
        Me.txtSubnet.TextReadOnly = False
        '
        'txtFromAddress
        '
        Me.txtFromAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFromAddress.Location = New System.Drawing.Point(185, 175)
        Me.txtFromAddress.MaxLength = 32767
        Me.txtFromAddress.Name = "txtFromAddress"
        Me.txtFromAddress.PasswordChar = ChrW(0)
        Me.txtFromAddress.Size = New System.Drawing.Size(399, 20)
        Me.txtFromAddress.SupplementText = "(64文字以内)"
        Me.txtFromAddress.TabIndex = 11
        Me.txtFromAddress.TextReadOnly = False
        '
        'txtToAddress
        '
        Me.txtToAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtToAddress.Location = New System.Drawing.Point(185, 200)
        Me.txtToAddress.MaxLength = 32767
        Me.txtToAddress.Name = "txtToAddress"
        Me.txtToAddress.PasswordChar = ChrW(0)
        Me.txtToAddress.Size = New System.Drawing.Size(399, 20)
        Me.txtToAddress.SupplementText = "(64文字以内)"
        Me.txtToAddress.TabIndex = 13
        Me.txtToAddress.TextReadOnly = False
        '
        'grpPreSharedKey
        '
        Me.grpPreSharedKey.Controls.Add(Me.rdoAscii_Ace)
        Me.grpPreSharedKey.Controls.Add(Me.rdoHex_Ace)
        Me.grpPreSharedKey.Controls.Add(Me.lblPreSharedKey_Acs)
        Me.grpPreSharedKey.Controls.Add(Me.lblPreSharedKeyString)
        Me.grpPreSharedKey.Controls.Add(Me.txtPreSharedKey)
        Me.grpPreSharedKey.Location = New System.Drawing.Point(6, 252)
        Me.grpPreSharedKey.Name = "grpPreSharedKey"
        Me.grpPreSharedKey.Size = New System.Drawing.Size(574, 107)
        Me.grpPreSharedKey.TabIndex = 16
        Me.grpPreSharedKey.TabStop = False
        Me.grpPreSharedKey.Text = "Pre-Shared Key"
        '
        'rdoAscii_Ace
        '
        Me.rdoAscii_Ace.Checked = True
        Me.rdoAscii_Ace.Location = New System.Drawing.Point(193, 18)
        Me.rdoAscii_Ace.Name = "rdoAscii_Ace"
        Me.rdoAscii_Ace.Size = New System.Drawing.Size(375, 24)
        Me.rdoAscii_Ace.TabIndex = 1
        Me.rdoAscii_Ace.TabStop = True
        Me.rdoAscii_Ace.Text = "ASCII"
        Me.rdoAscii_Ace.UseVisualStyleBackColor = True
        '
        'rdoHex_Ace
        '
        Me.rdoHex_Ace.Location = New System.Drawing.Point(193, 48)
        Me.rdoHex_Ace.Name = "rdoHex_Ace"
        Me.rdoHex_Ace.Size = New System.Drawing.Size(375, 24)
        Me.rdoHex_Ace.TabIndex = 2
        Me.rdoHex_Ace.Text = "HEX"
        Me.rdoHex_Ace.UseVisualStyleBackColor = True
        '
        'lblPreSharedKey_Acs
        '
        Me.lblPreSharedKey_Acs.Location = New System.Drawing.Point(9, 78)
        Me.lblPreSharedKey_Acs.Name = "lblPreSharedKey_Acs"
        Me.lblPreSharedKey_Acs.Size = New System.Drawing.Size(171, 23)
        Me.lblPreSharedKey_Acs.TabIndex = 3
        Me.lblPreSharedKey_Acs.Text = "Pre-Shared Key:"
        '
        'lblPreSharedKeyString
        '
        Me.lblPreSharedKeyString.Location = New System.Drawing.Point(9, 18)
        Me.lblPreSharedKeyString.Name = "lblPreSharedKeyString"
        Me.lblPreSharedKeyString.Size = New System.Drawing.Size(171, 30)
        Me.lblPreSharedKeyString.TabIndex = 0
        Me.lblPreSharedKeyString.Text = "Pre-Shared Key文字形式:"
        '
        'FPfsSetting
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(592, 413)
        Me.Controls.Add(Me.grpPreSharedKey)
        Me.Controls.Add(Me.txtToAddress)
        Me.Controls.Add(Me.txtFromAddress)
        Me.Controls.Add(Me.txtSubnet)
        Me.Controls.Add(Me.txtIpAddress)
        Me.Controls.Add(Me.txtKeyId)
        Me.Controls.Add(Me.lblKeyId_Acs)
        Me.Controls.Add(Me.lblToAddress_Acs)
        Me.Controls.Add(Me.lblFromAddress_Acs)
        Me.Controls.Add(Me.lblSubnet_Acs)
        Me.Controls.Add(Me.lblIpAddress_Acs)
        Me.Controls.Add(Me.rdoSubnet_Acs)
        Me.Controls.Add(Me.rdoRange_Acs)
        Me.Controls.Add(Me.rdoUnicast_Acs)
        Me.Controls.Add(Me.lblIpsecAddrType_Acs)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName_Acs)
        Me.Controls.Add(Me.pnlButtons)
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/PSDA_1deviceAdminNetIPSec.html#Communication")
        Me.Name = "FPfsSetting"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "通信相手先設定"
        Me.pnlButtons.ResumeLayout(False)
        Me.grpPreSharedKey.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
