Namespace Wizard.abbr
Partial Class FFaxOptionSetting
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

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
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FFaxOptionSetting))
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
        resources.ApplyResources(Me.pnlButtons_No, "pnlButtons_No")
        Me.pnlButtons_No.Name = "pnlButtons_No"
        '
        'lnkHelp
        '
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.HelpProvider1.SetHelpKeyword(Me.lnkHelp, resources.GetString("lnkHelp.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.lnkHelp, CType(resources.GetObject("lnkHelp.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        resources.ApplyResources(Me.lnkHelp, "lnkHelp")
        Me.lnkHelp.Name = "lnkHelp"
        Me.HelpProvider1.SetShowHelp(Me.lnkHelp, CType(resources.GetObject("lnkHelp.ShowHelp"), Boolean))
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = "02611"
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Tag = "02274"
        Me.ToolTip1.SetToolTip(Me.btnOK, resources.GetString("btnOK.ToolTip"))
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Tag = "02394"
        Me.ToolTip1.SetToolTip(Me.btnCancel, resources.GetString("btnCancel.ToolTip"))
        '
        'HelpProvider1
        '
        resources.ApplyResources(Me.HelpProvider1, "HelpProvider1")
        '
        'rdoSipFax_Acs
        '
        resources.ApplyResources(Me.rdoSipFax_Acs, "rdoSipFax_Acs")
        Me.rdoSipFax_Acs.Name = "rdoSipFax_Acs"
        '
        'rdoFax_Acs
        '
        resources.ApplyResources(Me.rdoFax_Acs, "rdoFax_Acs")
        Me.rdoFax_Acs.Name = "rdoFax_Acs"
        '
        'rdoDeviceTypeMono_Acs
        '
        resources.ApplyResources(Me.rdoDeviceTypeMono_Acs, "rdoDeviceTypeMono_Acs")
        Me.rdoDeviceTypeMono_Acs.Name = "rdoDeviceTypeMono_Acs"
        '
        'rdoDeviceTypeColor_Acs
        '
        resources.ApplyResources(Me.rdoDeviceTypeColor_Acs, "rdoDeviceTypeColor_Acs")
        Me.rdoDeviceTypeColor_Acs.Name = "rdoDeviceTypeColor_Acs"
        '
        'lblDescription
        '
        resources.ApplyResources(Me.lblDescription, "lblDescription")
        Me.lblDescription.Name = "lblDescription"
        '
        'grpSendModeSelect
        '
        resources.ApplyResources(Me.grpSendModeSelect, "grpSendModeSelect")
        Me.grpSendModeSelect.Controls.Add(Me.rdoSipFax_Acs)
        Me.grpSendModeSelect.Controls.Add(Me.rdoFax_Acs)
        Me.grpSendModeSelect.Name = "grpSendModeSelect"
        Me.grpSendModeSelect.TabStop = False
        '
        'grpDeviceTypeSelect
        '
        resources.ApplyResources(Me.grpDeviceTypeSelect, "grpDeviceTypeSelect")
        Me.grpDeviceTypeSelect.Controls.Add(Me.rdoDeviceTypeMono_Acs)
        Me.grpDeviceTypeSelect.Controls.Add(Me.rdoDeviceTypeColor_Acs)
        Me.grpDeviceTypeSelect.Name = "grpDeviceTypeSelect"
        Me.grpDeviceTypeSelect.TabStop = False
        '
        'FFaxOptionSetting
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.btnCancel
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.grpDeviceTypeSelect)
        Me.Controls.Add(Me.grpSendModeSelect)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.pnlButtons_No)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpProvider1.SetHelpKeyword(Me, resources.GetString("$this.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FFaxOptionSetting"
        Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.pnlButtons_No.ResumeLayout(False)
        Me.grpSendModeSelect.ResumeLayout(False)
        Me.grpDeviceTypeSelect.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
