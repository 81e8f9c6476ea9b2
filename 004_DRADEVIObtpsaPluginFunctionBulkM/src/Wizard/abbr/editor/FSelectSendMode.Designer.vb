Namespace Wizard.abbr.editor
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FSelectSendMode
    Inherits System.Windows.Forms.Form

    'Form を上書きして、コンポーネントの一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents rdoIfax_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSipFax_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIPAddressFax_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoFax_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBox_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSmb_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoFtp_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoEmail_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIPFaxT38_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents rdoMono_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoColor_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpTargetModel As System.Windows.Forms.GroupBox
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents rdoWebDAV_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider

    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FSelectSendMode))
        Me.rdoIfax_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoSipFax_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoIPAddressFax_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoFax_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoBox_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoSmb_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoFtp_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoEmail_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoIPFaxT38_Acs = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdoWebDAV_Acs = New System.Windows.Forms.RadioButton()
        Me.grpTargetModel = New System.Windows.Forms.GroupBox()
        Me.rdoMono_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoColor_Acs = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.GroupBox1.SuspendLayout()
        Me.grpTargetModel.SuspendLayout()
        Me.SuspendLayout()
        '
        'rdoIfax_Acs
        '
        resources.ApplyResources(Me.rdoIfax_Acs, "rdoIfax_Acs")
        Me.rdoIfax_Acs.Name = "rdoIfax_Acs"
        Me.HelpProvider1.SetShowHelp(Me.rdoIfax_Acs, CType(resources.GetObject("rdoIfax_Acs.ShowHelp"), Boolean))
        Me.rdoIfax_Acs.Tag = "Ifax"
        Me.ToolTip1.SetToolTip(Me.rdoIfax_Acs, resources.GetString("rdoIfax_Acs.ToolTip"))
        '
        'rdoSipFax_Acs
        '
        resources.ApplyResources(Me.rdoSipFax_Acs, "rdoSipFax_Acs")
        Me.rdoSipFax_Acs.Name = "rdoSipFax_Acs"
        Me.HelpProvider1.SetShowHelp(Me.rdoSipFax_Acs, CType(resources.GetObject("rdoSipFax_Acs.ShowHelp"), Boolean))
        Me.rdoSipFax_Acs.Tag = "SipFax"
        Me.ToolTip1.SetToolTip(Me.rdoSipFax_Acs, resources.GetString("rdoSipFax_Acs.ToolTip"))
        '
        'rdoIPAddressFax_Acs
        '
        resources.ApplyResources(Me.rdoIPAddressFax_Acs, "rdoIPAddressFax_Acs")
        Me.rdoIPAddressFax_Acs.Name = "rdoIPAddressFax_Acs"
        Me.HelpProvider1.SetShowHelp(Me.rdoIPAddressFax_Acs, CType(resources.GetObject("rdoIPAddressFax_Acs.ShowHelp"), Boolean))
        Me.rdoIPAddressFax_Acs.Tag = "IPAddressFax"
        Me.ToolTip1.SetToolTip(Me.rdoIPAddressFax_Acs, resources.GetString("rdoIPAddressFax_Acs.ToolTip"))
        '
        'rdoFax_Acs
        '
        Me.rdoFax_Acs.Checked = True
        resources.ApplyResources(Me.rdoFax_Acs, "rdoFax_Acs")
        Me.rdoFax_Acs.Name = "rdoFax_Acs"
        Me.HelpProvider1.SetShowHelp(Me.rdoFax_Acs, CType(resources.GetObject("rdoFax_Acs.ShowHelp"), Boolean))
        Me.rdoFax_Acs.TabStop = True
        Me.rdoFax_Acs.Tag = "Fax"
        Me.ToolTip1.SetToolTip(Me.rdoFax_Acs, resources.GetString("rdoFax_Acs.ToolTip"))
        '
        'rdoBox_Acs
        '
        resources.ApplyResources(Me.rdoBox_Acs, "rdoBox_Acs")
        Me.rdoBox_Acs.Name = "rdoBox_Acs"
        Me.HelpProvider1.SetShowHelp(Me.rdoBox_Acs, CType(resources.GetObject("rdoBox_Acs.ShowHelp"), Boolean))
        Me.rdoBox_Acs.Tag = "Box"
        Me.ToolTip1.SetToolTip(Me.rdoBox_Acs, resources.GetString("rdoBox_Acs.ToolTip"))
        '
        'rdoSmb_Acs
        '
        resources.ApplyResources(Me.rdoSmb_Acs, "rdoSmb_Acs")
        Me.rdoSmb_Acs.Name = "rdoSmb_Acs"
        Me.HelpProvider1.SetShowHelp(Me.rdoSmb_Acs, CType(resources.GetObject("rdoSmb_Acs.ShowHelp"), Boolean))
        Me.rdoSmb_Acs.Tag = "Smb"
        Me.ToolTip1.SetToolTip(Me.rdoSmb_Acs, resources.GetString("rdoSmb_Acs.ToolTip"))
        '
        'rdoFtp_Acs
        '
        resources.ApplyResources(Me.rdoFtp_Acs, "rdoFtp_Acs")
        Me.rdoFtp_Acs.Name = "rdoFtp_Acs"
        Me.HelpProvider1.SetShowHelp(Me.rdoFtp_Acs, CType(resources.GetObject("rdoFtp_Acs.ShowHelp"), Boolean))
        Me.rdoFtp_Acs.Tag = "Ftp"
        Me.ToolTip1.SetToolTip(Me.rdoFtp_Acs, resources.GetString("rdoFtp_Acs.ToolTip"))
        '
        'rdoEmail_Acs
        '
        resources.ApplyResources(Me.rdoEmail_Acs, "rdoEmail_Acs")
        Me.rdoEmail_Acs.Name = "rdoEmail_Acs"
        Me.HelpProvider1.SetShowHelp(Me.rdoEmail_Acs, CType(resources.GetObject("rdoEmail_Acs.ShowHelp"), Boolean))
        Me.rdoEmail_Acs.Tag = "Email"
        Me.ToolTip1.SetToolTip(Me.rdoEmail_Acs, resources.GetString("rdoEmail_Acs.ToolTip"))
        '
        'rdoIPFaxT38_Acs
        '
        resources.ApplyResources(Me.rdoIPFaxT38_Acs, "rdoIPFaxT38_Acs")
        Me.rdoIPFaxT38_Acs.Name = "rdoIPFaxT38_Acs"
        Me.HelpProvider1.SetShowHelp(Me.rdoIPFaxT38_Acs, CType(resources.GetObject("rdoIPFaxT38_Acs.ShowHelp"), Boolean))
        Me.rdoIPFaxT38_Acs.Tag = "IPFaxT38"
        Me.ToolTip1.SetToolTip(Me.rdoIPFaxT38_Acs, resources.GetString("rdoIPFaxT38_Acs.ToolTip"))
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdoWebDAV_Acs)
        Me.GroupBox1.Controls.Add(Me.rdoIfax_Acs)
        Me.GroupBox1.Controls.Add(Me.rdoSipFax_Acs)
        Me.GroupBox1.Controls.Add(Me.rdoIPAddressFax_Acs)
        Me.GroupBox1.Controls.Add(Me.rdoFax_Acs)
        Me.GroupBox1.Controls.Add(Me.rdoBox_Acs)
        Me.GroupBox1.Controls.Add(Me.rdoSmb_Acs)
        Me.GroupBox1.Controls.Add(Me.rdoFtp_Acs)
        Me.GroupBox1.Controls.Add(Me.rdoEmail_Acs)
        Me.GroupBox1.Controls.Add(Me.rdoIPFaxT38_Acs)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.HelpProvider1.SetShowHelp(Me.GroupBox1, CType(resources.GetObject("GroupBox1.ShowHelp"), Boolean))
        Me.GroupBox1.TabStop = False
        '
        'rdoWebDAV_Acs
        '
        resources.ApplyResources(Me.rdoWebDAV_Acs, "rdoWebDAV_Acs")
        Me.rdoWebDAV_Acs.Name = "rdoWebDAV_Acs"
        Me.HelpProvider1.SetShowHelp(Me.rdoWebDAV_Acs, CType(resources.GetObject("rdoWebDAV_Acs.ShowHelp"), Boolean))
        Me.rdoWebDAV_Acs.Tag = "WebDav"
        Me.ToolTip1.SetToolTip(Me.rdoWebDAV_Acs, resources.GetString("rdoWebDAV_Acs.ToolTip"))
        '
        'grpTargetModel
        '
        Me.grpTargetModel.Controls.Add(Me.rdoMono_Acs)
        Me.grpTargetModel.Controls.Add(Me.rdoColor_Acs)
        resources.ApplyResources(Me.grpTargetModel, "grpTargetModel")
        Me.grpTargetModel.Name = "grpTargetModel"
        Me.HelpProvider1.SetShowHelp(Me.grpTargetModel, CType(resources.GetObject("grpTargetModel.ShowHelp"), Boolean))
        Me.grpTargetModel.TabStop = False
        '
        'rdoMono_Acs
        '
        Me.rdoMono_Acs.Checked = True
        resources.ApplyResources(Me.rdoMono_Acs, "rdoMono_Acs")
        Me.rdoMono_Acs.Name = "rdoMono_Acs"
        Me.HelpProvider1.SetShowHelp(Me.rdoMono_Acs, CType(resources.GetObject("rdoMono_Acs.ShowHelp"), Boolean))
        Me.rdoMono_Acs.TabStop = True
        Me.ToolTip1.SetToolTip(Me.rdoMono_Acs, resources.GetString("rdoMono_Acs.ToolTip"))
        '
        'rdoColor_Acs
        '
        resources.ApplyResources(Me.rdoColor_Acs, "rdoColor_Acs")
        Me.rdoColor_Acs.Name = "rdoColor_Acs"
        Me.HelpProvider1.SetShowHelp(Me.rdoColor_Acs, CType(resources.GetObject("rdoColor_Acs.ShowHelp"), Boolean))
        Me.ToolTip1.SetToolTip(Me.rdoColor_Acs, resources.GetString("rdoColor_Acs.ToolTip"))
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.HelpProvider1.SetShowHelp(Me.btnOK, CType(resources.GetObject("btnOK.ShowHelp"), Boolean))
        Me.ToolTip1.SetToolTip(Me.btnOK, resources.GetString("btnOK.ToolTip"))
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.HelpProvider1.SetShowHelp(Me.btnCancel, CType(resources.GetObject("btnCancel.ShowHelp"), Boolean))
        Me.ToolTip1.SetToolTip(Me.btnCancel, resources.GetString("btnCancel.ToolTip"))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.HelpProvider1.SetShowHelp(Me.Label1, CType(resources.GetObject("Label1.ShowHelp"), Boolean))
        '
        'lnkHelp
        '
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        resources.ApplyResources(Me.lnkHelp, "lnkHelp")
        Me.lnkHelp.Name = "lnkHelp"
        Me.HelpProvider1.SetShowHelp(Me.lnkHelp, CType(resources.GetObject("lnkHelp.ShowHelp"), Boolean))
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = "02611"
        Me.ToolTip1.SetToolTip(Me.lnkHelp, resources.GetString("lnkHelp.ToolTip"))
        '
        'FSelectSendMode
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.btnCancel
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.lnkHelp)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpTargetModel)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpProvider1.SetHelpKeyword(Me, resources.GetString("$this.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FSelectSendMode"
        Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.ShowInTaskbar = False
        Me.GroupBox1.ResumeLayout(False)
        Me.grpTargetModel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
