Namespace GUI.Setting.Address.ProgramKey
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FSingleEdit
    Inherits System.Windows.Forms.Form


    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlButtons_No As System.Windows.Forms.Panel
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Protected WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents txtKeyNo As System.Windows.Forms.Label
    Friend WithEvents lblNecessary As System.Windows.Forms.Label
    Friend WithEvents lblKeyNo As System.Windows.Forms.Label
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlButton As System.Windows.Forms.Panel
    Friend WithEvents ctlNoSetting As UserControl.UCtlNoSetting
    Friend WithEvents ctlSmb As UserControl.UCtlSmb
    Friend WithEvents ctlBox As UserControl.UCtlSelectBox
    Friend WithEvents ctlFtp As UserControl.UCtlFtp
    Friend WithEvents ctlEmail As UserControl.UCtlEmail
    Friend WithEvents ctlFax As UserControl.UCtlFax
    Friend WithEvents ctlGroup As UserControl.UCtlSelectGroup
    Friend WithEvents ctlAbbr As UserControl.UCtlSelectDial
    Friend WithEvents txtName As GUI.UserComponent.PsaInputText
    Friend WithEvents btnScanSetting_AcsD As System.Windows.Forms.Button
    Friend WithEvents lblCommunicationSetting As System.Windows.Forms.Label
    Friend WithEvents lblScanSetting As System.Windows.Forms.Label
    Friend WithEvents btnCommunicationSetting_AcsD As System.Windows.Forms.Button
    Friend WithEvents lblName_Acs As System.Windows.Forms.Label
    Public WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ctlIpAddFax As UserControl.UCtlIPAddressFax
    Friend WithEvents ctlSipFax As UserControl.UCtlSipFax
    Friend WithEvents ctlIfax As UserControl.UCtlIfax
    Friend WithEvents btnReferenceSet As System.Windows.Forms.Button
    Friend WithEvents lblReferPermission As System.Windows.Forms.Label
    Friend WithEvents lblReferPermissionType As System.Windows.Forms.TextBox
    Friend WithEvents ctlWebDav As UserControl.UCtlWebDav

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlButtons_No = New System.Windows.Forms.Panel()
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.lblReferPermissionType = New System.Windows.Forms.TextBox()
        Me.btnReferenceSet = New System.Windows.Forms.Button()
        Me.txtName = New GUI.UserComponent.PsaInputText()
        Me.txtKeyNo = New System.Windows.Forms.Label()
        Me.lblName_Acs = New System.Windows.Forms.Label()
        Me.lblNecessary = New System.Windows.Forms.Label()
        Me.lblKeyNo = New System.Windows.Forms.Label()
        Me.lblReferPermission = New System.Windows.Forms.Label()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.ctlIfax = New UserControl.UCtlIfax()
        Me.ctlSipFax = New UserControl.UCtlSipFax()
        Me.ctlAbbr = New UserControl.UCtlSelectDial()
        Me.ctlGroup = New UserControl.UCtlSelectGroup()
        Me.ctlNoSetting = New UserControl.UCtlNoSetting()
        Me.ctlSmb = New UserControl.UCtlSmb()
        Me.ctlBox = New UserControl.UCtlSelectBox()
        Me.ctlFtp = New UserControl.UCtlFtp()
        Me.ctlEmail = New UserControl.UCtlEmail()
        Me.ctlFax = New UserControl.UCtlFax()
        Me.ctlIpAddFax = New UserControl.UCtlIPAddressFax()
        Me.pnlButton = New System.Windows.Forms.Panel()
        Me.btnScanSetting_AcsD = New System.Windows.Forms.Button()
        Me.lblCommunicationSetting = New System.Windows.Forms.Label()
        Me.lblScanSetting = New System.Windows.Forms.Label()
        Me.btnCommunicationSetting_AcsD = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ctlWebDav = New UserControl.UCtlWebDav()
        Me.pnlButtons_No.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlButtons_No
        '
        Me.pnlButtons_No.Controls.Add(Me.lnkHelp)
        Me.pnlButtons_No.Controls.Add(Me.btnOK)
        Me.pnlButtons_No.Controls.Add(Me.btnCancel)
        Me.pnlButtons_No.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons_No.Location = New System.Drawing.Point(0, 362)
        Me.pnlButtons_No.Name = "pnlButtons_No"
        Me.pnlButtons_No.Size = New System.Drawing.Size(592, 44)
        Me.pnlButtons_No.TabIndex = 3
        '
        'lnkHelp
        '
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lnkHelp.Location = New System.Drawing.Point(10, 13)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(104, 16)
        Me.lnkHelp.TabIndex = 2
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = "02611"
        Me.lnkHelp.Text = "Help"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(360, 12)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(108, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Tag = "02274"
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(476, 12)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Tag = "02394"
        Me.btnCancel.Text = "Cancel"
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.lblReferPermissionType)
        Me.pnlHeader.Controls.Add(Me.btnReferenceSet)
        Me.pnlHeader.Controls.Add(Me.txtName)
        Me.pnlHeader.Controls.Add(Me.txtKeyNo)
        Me.pnlHeader.Controls.Add(Me.lblName_Acs)
        Me.pnlHeader.Controls.Add(Me.lblNecessary)
        Me.pnlHeader.Controls.Add(Me.lblKeyNo)
        Me.pnlHeader.Controls.Add(Me.lblReferPermission)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(592, 104)
        Me.pnlHeader.TabIndex = 0
        '
        'lblReferPermissionType
        '
        Me.lblReferPermissionType.Location = New System.Drawing.Point(176, 57)
        Me.lblReferPermissionType.Name = "lblReferPermissionType"
        Me.lblReferPermissionType.ReadOnly = True
        Me.lblReferPermissionType.Size = New System.Drawing.Size(216, 19)
        Me.lblReferPermissionType.TabIndex = 11
        Me.lblReferPermissionType.Text = ""
        '
        'btnReferenceSet
        '
        Me.btnReferenceSet.Location = New System.Drawing.Point(400, 55)
        Me.btnReferenceSet.Name = "btnReferenceSet"
        Me.btnReferenceSet.Size = New System.Drawing.Size(108, 23)
        Me.btnReferenceSet.TabIndex = 12
        Me.btnReferenceSet.Text = "設定"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(176, 32)
        Me.txtName.MaxLength = 32767
        Me.txtName.Name = "txtName"
        Me.txtName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtName.Size = New System.Drawing.Size(408, 20)
        Me.txtName.SupplementText = ""
        Me.txtName.TabIndex = 4
        Me.txtName.TextReadOnly = False
        '
        'txtKeyNo
        '
        Me.txtKeyNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtKeyNo.Location = New System.Drawing.Point(176, 8)
        Me.txtKeyNo.Name = "txtKeyNo"
        Me.txtKeyNo.Size = New System.Drawing.Size(88, 20)
        Me.txtKeyNo.TabIndex = 1
        Me.txtKeyNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblName_Acs
        '
        Me.lblName_Acs.Location = New System.Drawing.Point(8, 32)
        Me.lblName_Acs.Name = "lblName_Acs"
        Me.lblName_Acs.Size = New System.Drawing.Size(164, 20)
        Me.lblName_Acs.TabIndex = 3
        Me.lblName_Acs.Tag = "02566"
        Me.lblName_Acs.Text = "Program Name"
        Me.lblName_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNecessary
        '
        Me.lblNecessary.Location = New System.Drawing.Point(316, 8)
        Me.lblNecessary.Name = "lblNecessary"
        Me.lblNecessary.Size = New System.Drawing.Size(268, 20)
        Me.lblNecessary.TabIndex = 2
        Me.lblNecessary.Tag = "40689"
        Me.lblNecessary.Text = "*: Required"
        Me.lblNecessary.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblKeyNo
        '
        Me.lblKeyNo.Location = New System.Drawing.Point(8, 8)
        Me.lblKeyNo.Name = "lblKeyNo"
        Me.lblKeyNo.Size = New System.Drawing.Size(164, 20)
        Me.lblKeyNo.TabIndex = 0
        Me.lblKeyNo.Tag = "02374"
        Me.lblKeyNo.Text = "Entry No."
        Me.lblKeyNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblReferPermission
        '
        Me.lblReferPermission.Location = New System.Drawing.Point(8, 59)
        Me.lblReferPermission.Name = "lblReferPermission"
        Me.lblReferPermission.Size = New System.Drawing.Size(164, 20)
        Me.lblReferPermission.TabIndex = 5
        Me.lblReferPermission.Tag = "20326"
        Me.lblReferPermission.Text = "参照許可"
        Me.lblReferPermission.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.ctlWebDav)
        Me.pnlMain.Controls.Add(Me.ctlIfax)
        Me.pnlMain.Controls.Add(Me.ctlSipFax)
        Me.pnlMain.Controls.Add(Me.ctlAbbr)
        Me.pnlMain.Controls.Add(Me.ctlGroup)
        Me.pnlMain.Controls.Add(Me.ctlNoSetting)
        Me.pnlMain.Controls.Add(Me.ctlSmb)
        Me.pnlMain.Controls.Add(Me.ctlBox)
        Me.pnlMain.Controls.Add(Me.ctlFtp)
        Me.pnlMain.Controls.Add(Me.ctlEmail)
        Me.pnlMain.Controls.Add(Me.ctlFax)
        Me.pnlMain.Controls.Add(Me.ctlIpAddFax)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 104)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(592, 210)
        Me.pnlMain.TabIndex = 1
        '
        'ctlIfax
        '
        Me.ctlIfax.DeviceInformation = Nothing
        Me.ctlIfax.Location = New System.Drawing.Point(436, 148)
        Me.ctlIfax.Name = "ctlIfax"
        Me.ctlIfax.Size = New System.Drawing.Size(152, 32)
        Me.ctlIfax.TabIndex = 17
        '
        'ctlSipFax
        '
        Me.ctlSipFax.Location = New System.Drawing.Point(440, 36)
        Me.ctlSipFax.Name = "ctlSipFax"
        Me.ctlSipFax.Size = New System.Drawing.Size(140, 32)
        Me.ctlSipFax.TabIndex = 16
        '
        'ctlAbbr
        '
        Me.ctlAbbr.Location = New System.Drawing.Point(436, 72)
        Me.ctlAbbr.Name = "ctlAbbr"
        Me.ctlAbbr.Size = New System.Drawing.Size(148, 44)
        Me.ctlAbbr.TabIndex = 15
        '
        'ctlGroup
        '
        Me.ctlGroup.Location = New System.Drawing.Point(436, 8)
        Me.ctlGroup.Name = "ctlGroup"
        Me.ctlGroup.Size = New System.Drawing.Size(148, 32)
        Me.ctlGroup.TabIndex = 14
        '
        'ctlNoSetting
        '
        Me.ctlNoSetting.Location = New System.Drawing.Point(14, 176)
        Me.ctlNoSetting.Name = "ctlNoSetting"
        Me.ctlNoSetting.Size = New System.Drawing.Size(418, 28)
        Me.ctlNoSetting.TabIndex = 13
        '
        'ctlSmb
        '
        Me.ctlSmb.Location = New System.Drawing.Point(14, 36)
        Me.ctlSmb.Name = "ctlSmb"
        Me.ctlSmb.Size = New System.Drawing.Size(418, 28)
        Me.ctlSmb.TabIndex = 8
        Me.ctlSmb.Tag = ""
        '
        'ctlBox
        '
        Me.ctlBox.Location = New System.Drawing.Point(14, 91)
        Me.ctlBox.Name = "ctlBox"
        Me.ctlBox.Size = New System.Drawing.Size(418, 28)
        Me.ctlBox.TabIndex = 10
        '
        'ctlFtp
        '
        Me.ctlFtp.Location = New System.Drawing.Point(14, 64)
        Me.ctlFtp.Name = "ctlFtp"
        Me.ctlFtp.Size = New System.Drawing.Size(418, 28)
        Me.ctlFtp.TabIndex = 9
        '
        'ctlEmail
        '
        Me.ctlEmail.Location = New System.Drawing.Point(14, 120)
        Me.ctlEmail.Name = "ctlEmail"
        Me.ctlEmail.Size = New System.Drawing.Size(418, 28)
        Me.ctlEmail.TabIndex = 11
        '
        'ctlFax
        '
        Me.ctlFax.Location = New System.Drawing.Point(14, 8)
        Me.ctlFax.Name = "ctlFax"
        Me.ctlFax.Size = New System.Drawing.Size(418, 28)
        Me.ctlFax.TabIndex = 7
        Me.ctlFax.Tag = ""
        '
        'ctlIpAddFax
        '
        Me.ctlIpAddFax.Location = New System.Drawing.Point(440, 120)
        Me.ctlIpAddFax.Name = "ctlIpAddFax"
        Me.ctlIpAddFax.Size = New System.Drawing.Size(132, 28)
        Me.ctlIpAddFax.TabIndex = 4
        '
        'pnlButton
        '
        Me.pnlButton.Controls.Add(Me.btnScanSetting_AcsD)
        Me.pnlButton.Controls.Add(Me.lblCommunicationSetting)
        Me.pnlButton.Controls.Add(Me.lblScanSetting)
        Me.pnlButton.Controls.Add(Me.btnCommunicationSetting_AcsD)
        Me.pnlButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButton.Location = New System.Drawing.Point(0, 314)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(592, 48)
        Me.pnlButton.TabIndex = 2
        '
        'btnScanSetting_AcsD
        '
        Me.btnScanSetting_AcsD.Location = New System.Drawing.Point(140, 2)
        Me.btnScanSetting_AcsD.Name = "btnScanSetting_AcsD"
        Me.btnScanSetting_AcsD.Size = New System.Drawing.Size(144, 44)
        Me.btnScanSetting_AcsD.TabIndex = 1
        Me.btnScanSetting_AcsD.Tag = "02797"
        Me.btnScanSetting_AcsD.Text = "Origianl document setting"
        '
        'lblCommunicationSetting
        '
        Me.lblCommunicationSetting.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommunicationSetting.Location = New System.Drawing.Point(308, 2)
        Me.lblCommunicationSetting.Name = "lblCommunicationSetting"
        Me.lblCommunicationSetting.Size = New System.Drawing.Size(128, 44)
        Me.lblCommunicationSetting.TabIndex = 2
        Me.lblCommunicationSetting.Text = "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
        Me.lblCommunicationSetting.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblScanSetting
        '
        Me.lblScanSetting.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblScanSetting.Location = New System.Drawing.Point(8, 2)
        Me.lblScanSetting.Name = "lblScanSetting"
        Me.lblScanSetting.Size = New System.Drawing.Size(128, 44)
        Me.lblScanSetting.TabIndex = 0
        Me.lblScanSetting.Text = "読込設定"
        Me.lblScanSetting.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCommunicationSetting_AcsD
        '
        Me.btnCommunicationSetting_AcsD.Location = New System.Drawing.Point(440, 2)
        Me.btnCommunicationSetting_AcsD.Name = "btnCommunicationSetting_AcsD"
        Me.btnCommunicationSetting_AcsD.Size = New System.Drawing.Size(144, 44)
        Me.btnCommunicationSetting_AcsD.TabIndex = 3
        Me.btnCommunicationSetting_AcsD.Tag = "03013"
        Me.btnCommunicationSetting_AcsD.Text = "Send mode setting"
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = ""
        '
        'ctlWebDav
        '
        Me.ctlWebDav.Location = New System.Drawing.Point(20, 152)
        Me.ctlWebDav.Name = "ctlWebDav"
        Me.ctlWebDav.Size = New System.Drawing.Size(408, 16)
        Me.ctlWebDav.TabIndex = 18
        '
        'FSingleEdit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(592, 406)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlButton)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.pnlButtons_No)
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/ABU2_addressPEdit.html")
        Me.Name = "FSingleEdit"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "FSingleEdit"
        Me.pnlButtons_No.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
