Namespace GUI.Main.Controls
Partial Class FFaxOptionSetting
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents pnlButtons_No As System.Windows.Forms.Panel
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Protected WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents grpSendModeSelect As System.Windows.Forms.GroupBox
    Friend WithEvents grpDeviceTypeSelect As System.Windows.Forms.GroupBox
    Friend WithEvents rdoSipFax_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoFax_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDeviceTypeMono_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDeviceTypeColor_Acs As System.Windows.Forms.RadioButton
    Public WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlButtons_No = New System.Windows.Forms.Panel()
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.rdoSipFax_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoFax_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoDeviceTypeMono_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoDeviceTypeColor_Acs = New System.Windows.Forms.RadioButton()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.grpSendModeSelect = New System.Windows.Forms.GroupBox()
        Me.grpDeviceTypeSelect = New System.Windows.Forms.GroupBox()
        Me.pnlButtons_No.SuspendLayout()
        Me.grpSendModeSelect.SuspendLayout()
        Me.grpDeviceTypeSelect.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlButtons_No
        '
        Me.pnlButtons_No.Controls.Add(Me.lnkHelp)
        Me.pnlButtons_No.Controls.Add(Me.btnOK)
        Me.pnlButtons_No.Controls.Add(Me.btnCancel)
        Me.pnlButtons_No.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons_No.Location = New System.Drawing.Point(0, 289)
        Me.pnlButtons_No.Name = "pnlButtons_No"
        Me.pnlButtons_No.Size = New System.Drawing.Size(472, 44)
        Me.pnlButtons_No.TabIndex = 3
        '
        'lnkHelp
        '
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lnkHelp.Location = New System.Drawing.Point(12, 16)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(100, 16)
        Me.lnkHelp.TabIndex = 2
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = "02611"
        Me.lnkHelp.Text = "Help"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(240, 12)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(108, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Tag = "02274"
        Me.btnOK.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.btnOK, "設定を有効にしてダイアログを閉じます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(356, 12)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Tag = "02394"
        Me.btnCancel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.btnCancel, "処理を中止して、ダイアログを閉じます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'rdoSipFax_Acs
        '
        Me.rdoSipFax_Acs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdoSipFax_Acs.Location = New System.Drawing.Point(8, 58)
        Me.rdoSipFax_Acs.Name = "rdoSipFax_Acs"
        Me.rdoSipFax_Acs.Size = New System.Drawing.Size(434, 24)
        Me.rdoSipFax_Acs.TabIndex = 1
        Me.rdoSipFax_Acs.Text = "SIPファクス"
        Me.ToolTip1.SetToolTip(Me.rdoSipFax_Acs, "SIPファクス宛先としてインポートする")
        '
        'rdoFax_Acs
        '
        Me.rdoFax_Acs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdoFax_Acs.Location = New System.Drawing.Point(8, 22)
        Me.rdoFax_Acs.Name = "rdoFax_Acs"
        Me.rdoFax_Acs.Size = New System.Drawing.Size(434, 24)
        Me.rdoFax_Acs.TabIndex = 0
        Me.rdoFax_Acs.Text = "ファクス"
        Me.ToolTip1.SetToolTip(Me.rdoFax_Acs, "ファクス宛先としてインポートする")
        '
        'rdoDeviceTypeMono_Acs
        '
        Me.rdoDeviceTypeMono_Acs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdoDeviceTypeMono_Acs.Location = New System.Drawing.Point(8, 58)
        Me.rdoDeviceTypeMono_Acs.Name = "rdoDeviceTypeMono_Acs"
        Me.rdoDeviceTypeMono_Acs.Size = New System.Drawing.Size(434, 24)
        Me.rdoDeviceTypeMono_Acs.TabIndex = 3
        Me.rdoDeviceTypeMono_Acs.Text = "モノクロ"
        Me.ToolTip1.SetToolTip(Me.rdoDeviceTypeMono_Acs, "相手先機種をモノクロに設定する")
        '
        'rdoDeviceTypeColor_Acs
        '
        Me.rdoDeviceTypeColor_Acs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdoDeviceTypeColor_Acs.Location = New System.Drawing.Point(8, 22)
        Me.rdoDeviceTypeColor_Acs.Name = "rdoDeviceTypeColor_Acs"
        Me.rdoDeviceTypeColor_Acs.Size = New System.Drawing.Size(434, 24)
        Me.rdoDeviceTypeColor_Acs.TabIndex = 2
        Me.rdoDeviceTypeColor_Acs.Text = "カラー"
        Me.ToolTip1.SetToolTip(Me.rdoDeviceTypeColor_Acs, "相手先機種をカラーに設定する")
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(8, 8)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(520, 48)
        Me.lblDescription.TabIndex = 4
        Me.lblDescription.Text = "ファクス宛先のオプションを選択して下さい。"
        '
        'grpSendModeSelect
        '
        Me.grpSendModeSelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSendModeSelect.Controls.Add(Me.rdoSipFax_Acs)
        Me.grpSendModeSelect.Controls.Add(Me.rdoFax_Acs)
        Me.grpSendModeSelect.Location = New System.Drawing.Point(16, 60)
        Me.grpSendModeSelect.Name = "grpSendModeSelect"
        Me.grpSendModeSelect.Size = New System.Drawing.Size(448, 98)
        Me.grpSendModeSelect.TabIndex = 5
        Me.grpSendModeSelect.TabStop = False
        Me.grpSendModeSelect.Text = "ファクス宛先区分選択"
        '
        'grpDeviceTypeSelect
        '
        Me.grpDeviceTypeSelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDeviceTypeSelect.Controls.Add(Me.rdoDeviceTypeMono_Acs)
        Me.grpDeviceTypeSelect.Controls.Add(Me.rdoDeviceTypeColor_Acs)
        Me.grpDeviceTypeSelect.Location = New System.Drawing.Point(16, 165)
        Me.grpDeviceTypeSelect.Name = "grpDeviceTypeSelect"
        Me.grpDeviceTypeSelect.Size = New System.Drawing.Size(448, 97)
        Me.grpDeviceTypeSelect.TabIndex = 6
        Me.grpDeviceTypeSelect.TabStop = False
        Me.grpDeviceTypeSelect.Text = "相手先機種選択"
        '
        'FFaxOptionSetting
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(472, 333)
        Me.Controls.Add(Me.grpDeviceTypeSelect)
        Me.Controls.Add(Me.grpSendModeSelect)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.pnlButtons_No)
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/PSDA_1deviceImportSip.html")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "FFaxOptionSetting"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "インポート設定"
        Me.pnlButtons_No.ResumeLayout(False)
        Me.grpSendModeSelect.ResumeLayout(False)
        Me.grpDeviceTypeSelect.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
