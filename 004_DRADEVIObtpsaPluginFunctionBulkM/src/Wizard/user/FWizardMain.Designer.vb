Namespace Wizard.user
    Partial Class FWizardMain
        Inherits System.Windows.Forms.Form

        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        Private components As System.ComponentModel.IContainer

        Friend WithEvents ttpWizardBase As System.Windows.Forms.ToolTip
        Private WithEvents hlpWizardBase As System.Windows.Forms.HelpProvider
        Protected WithEvents pnlHeader_No As System.Windows.Forms.Panel
        Friend WithEvents lblProcess_No As System.Windows.Forms.Label
        Friend WithEvents pnlFooter_No As System.Windows.Forms.Panel
        Friend WithEvents pnlClient_No As System.Windows.Forms.Panel
        Friend WithEvents btnBack_Acs As System.Windows.Forms.Button
        Friend WithEvents btnNext_Acs As System.Windows.Forms.Button
        Friend WithEvents btnCancel As System.Windows.Forms.Button
        Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
        Public WithEvents lblTitle_No As System.Windows.Forms.Label

        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FWizardMain))
            Me.ttpWizardBase = New System.Windows.Forms.ToolTip(Me.components)
            Me.btnBack_Acs = New System.Windows.Forms.Button()
            Me.btnNext_Acs = New System.Windows.Forms.Button()
            Me.btnCancel = New System.Windows.Forms.Button()
            Me.lnkHelp = New System.Windows.Forms.LinkLabel()
            Me.pnlHeader_No = New System.Windows.Forms.Panel()
            Me.lblProcess_No = New System.Windows.Forms.Label()
            Me.lblTitle_No = New System.Windows.Forms.Label()
            Me.pnlFooter_No = New System.Windows.Forms.Panel()
            Me.pnlClient_No = New System.Windows.Forms.Panel()
            Me.hlpWizardBase = New System.Windows.Forms.HelpProvider()
            Me.pnlHeader_No.SuspendLayout()
            Me.pnlFooter_No.SuspendLayout()
            Me.SuspendLayout()
            '
            'btnBack_Acs
            '
            resources.ApplyResources(Me.btnBack_Acs, "btnBack_Acs")
            Me.hlpWizardBase.SetHelpKeyword(Me.btnBack_Acs, resources.GetString("btnBack_Acs.HelpKeyword"))
            Me.hlpWizardBase.SetHelpNavigator(Me.btnBack_Acs, CType(resources.GetObject("btnBack_Acs.HelpNavigator"), System.Windows.Forms.HelpNavigator))
            Me.btnBack_Acs.Name = "btnBack_Acs"
            Me.hlpWizardBase.SetShowHelp(Me.btnBack_Acs, CType(resources.GetObject("btnBack_Acs.ShowHelp"), Boolean))
            Me.btnBack_Acs.Tag = "02071"
            Me.ttpWizardBase.SetToolTip(Me.btnBack_Acs, resources.GetString("btnBack_Acs.ToolTip"))
            '
            'btnNext_Acs
            '
            resources.ApplyResources(Me.btnNext_Acs, "btnNext_Acs")
            Me.hlpWizardBase.SetHelpKeyword(Me.btnNext_Acs, resources.GetString("btnNext_Acs.HelpKeyword"))
            Me.hlpWizardBase.SetHelpNavigator(Me.btnNext_Acs, CType(resources.GetObject("btnNext_Acs.HelpNavigator"), System.Windows.Forms.HelpNavigator))
            Me.btnNext_Acs.Name = "btnNext_Acs"
            Me.hlpWizardBase.SetShowHelp(Me.btnNext_Acs, CType(resources.GetObject("btnNext_Acs.ShowHelp"), Boolean))
            Me.btnNext_Acs.Tag = "02831"
            Me.ttpWizardBase.SetToolTip(Me.btnNext_Acs, resources.GetString("btnNext_Acs.ToolTip"))
            '
            'btnCancel
            '
            resources.ApplyResources(Me.btnCancel, "btnCancel")
            Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.hlpWizardBase.SetHelpKeyword(Me.btnCancel, resources.GetString("btnCancel.HelpKeyword"))
            Me.hlpWizardBase.SetHelpNavigator(Me.btnCancel, CType(resources.GetObject("btnCancel.HelpNavigator"), System.Windows.Forms.HelpNavigator))
            Me.btnCancel.Name = "btnCancel"
            Me.hlpWizardBase.SetShowHelp(Me.btnCancel, CType(resources.GetObject("btnCancel.ShowHelp"), Boolean))
            Me.btnCancel.Tag = "02394"
            Me.ttpWizardBase.SetToolTip(Me.btnCancel, resources.GetString("btnCancel.ToolTip"))
            '
            'lnkHelp
            '
            Me.hlpWizardBase.SetHelpKeyword(Me.lnkHelp, resources.GetString("lnkHelp.HelpKeyword"))
            Me.hlpWizardBase.SetHelpNavigator(Me.lnkHelp, CType(resources.GetObject("lnkHelp.HelpNavigator"), System.Windows.Forms.HelpNavigator))
            resources.ApplyResources(Me.lnkHelp, "lnkHelp")
            Me.lnkHelp.Name = "lnkHelp"
            Me.hlpWizardBase.SetShowHelp(Me.lnkHelp, CType(resources.GetObject("lnkHelp.ShowHelp"), Boolean))
            Me.lnkHelp.TabStop = True
            Me.ttpWizardBase.SetToolTip(Me.lnkHelp, resources.GetString("lnkHelp.ToolTip"))
            '
            'pnlHeader_No
            '
            Me.pnlHeader_No.BackColor = System.Drawing.SystemColors.Window
            Me.pnlHeader_No.Controls.Add(Me.lblProcess_No)
            Me.pnlHeader_No.Controls.Add(Me.lblTitle_No)
            resources.ApplyResources(Me.pnlHeader_No, "pnlHeader_No")
            Me.pnlHeader_No.Name = "pnlHeader_No"
            Me.hlpWizardBase.SetShowHelp(Me.pnlHeader_No, CType(resources.GetObject("pnlHeader_No.ShowHelp"), Boolean))
            '
            'lblProcess_No
            '
            resources.ApplyResources(Me.lblProcess_No, "lblProcess_No")
            Me.lblProcess_No.Name = "lblProcess_No"
            Me.hlpWizardBase.SetShowHelp(Me.lblProcess_No, CType(resources.GetObject("lblProcess_No.ShowHelp"), Boolean))
            Me.lblProcess_No.Tag = "02591"
            '
            'lblTitle_No
            '
            resources.ApplyResources(Me.lblTitle_No, "lblTitle_No")
            Me.lblTitle_No.Name = "lblTitle_No"
            Me.hlpWizardBase.SetShowHelp(Me.lblTitle_No, CType(resources.GetObject("lblTitle_No.ShowHelp"), Boolean))
            Me.lblTitle_No.Tag = "02971"
            '
            'pnlFooter_No
            '
            Me.pnlFooter_No.Controls.Add(Me.btnBack_Acs)
            Me.pnlFooter_No.Controls.Add(Me.btnNext_Acs)
            Me.pnlFooter_No.Controls.Add(Me.btnCancel)
            Me.pnlFooter_No.Controls.Add(Me.lnkHelp)
            resources.ApplyResources(Me.pnlFooter_No, "pnlFooter_No")
            Me.hlpWizardBase.SetHelpKeyword(Me.pnlFooter_No, resources.GetString("pnlFooter_No.HelpKeyword"))
            Me.pnlFooter_No.Name = "pnlFooter_No"
            Me.hlpWizardBase.SetShowHelp(Me.pnlFooter_No, CType(resources.GetObject("pnlFooter_No.ShowHelp"), Boolean))
            '
            'pnlClient_No
            '
            resources.ApplyResources(Me.pnlClient_No, "pnlClient_No")
            Me.pnlClient_No.Name = "pnlClient_No"
            Me.hlpWizardBase.SetShowHelp(Me.pnlClient_No, CType(resources.GetObject("pnlClient_No.ShowHelp"), Boolean))
            '
            'hlpWizardBase
            '
            resources.ApplyResources(Me.hlpWizardBase, "hlpWizardBase")
            '
            'FWizardMain
            '
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
            Me.CancelButton = Me.btnCancel
            resources.ApplyResources(Me, "$this")
            Me.Controls.Add(Me.pnlClient_No)
            Me.Controls.Add(Me.pnlHeader_No)
            Me.Controls.Add(Me.pnlFooter_No)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.hlpWizardBase.SetHelpKeyword(Me, resources.GetString("$this.HelpKeyword"))
            Me.hlpWizardBase.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "FWizardMain"
            Me.hlpWizardBase.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
            Me.ShowInTaskbar = False
            Me.pnlHeader_No.ResumeLayout(False)
            Me.pnlFooter_No.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace
