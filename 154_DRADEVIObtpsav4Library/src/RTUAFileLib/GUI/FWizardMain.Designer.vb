Namespace RTUAFileLib.GUI
    Partial Class FWizardMain
        Inherits System.Windows.Forms.Form

#Region " Windows sR[hŐ³ꂽ "
        Friend WithEvents pnlClient_No As System.Windows.Forms.Panel
        Friend WithEvents btnBack_Acs As System.Windows.Forms.Button
        Friend WithEvents btnNext_Acs As System.Windows.Forms.Button
        Friend WithEvents btnCancel As System.Windows.Forms.Button
        Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
        Private components As System.ComponentModel.IContainer
        Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
        Friend WithEvents btnRead_Acs As System.Windows.Forms.Button
        Public WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing Then
                    If Not (components Is Nothing) Then
                        components.Dispose()
                    End If
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FWizardMain))
            Me.pnlClient_No = New System.Windows.Forms.Panel()
            Me.btnBack_Acs = New System.Windows.Forms.Button()
            Me.btnNext_Acs = New System.Windows.Forms.Button()
            Me.btnCancel = New System.Windows.Forms.Button()
            Me.lnkHelp = New System.Windows.Forms.LinkLabel()
            Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
            Me.btnRead_Acs = New System.Windows.Forms.Button()
            Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
            Me.SuspendLayout()
            '
            'pnlClient_No
            '
            resources.ApplyResources(Me.pnlClient_No, "pnlClient_No")
            Me.pnlClient_No.Name = "pnlClient_No"
            '
            'btnBack_Acs
            '
            resources.ApplyResources(Me.btnBack_Acs, "btnBack_Acs")
            Me.btnBack_Acs.Name = "btnBack_Acs"
            Me.btnBack_Acs.Tag = "02071"
            '
            'btnNext_Acs
            '
            resources.ApplyResources(Me.btnNext_Acs, "btnNext_Acs")
            Me.btnNext_Acs.Name = "btnNext_Acs"
            Me.btnNext_Acs.Tag = "02831"
            '
            'btnCancel
            '
            resources.ApplyResources(Me.btnCancel, "btnCancel")
            Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancel.Name = "btnCancel"
            Me.btnCancel.Tag = "02394"
            '
            'lnkHelp
            '
            Me.HelpProvider1.SetHelpKeyword(Me.lnkHelp, resources.GetString("lnkHelp.HelpKeyword"))
            Me.HelpProvider1.SetHelpNavigator(Me.lnkHelp, CType(resources.GetObject("lnkHelp.HelpNavigator"), System.Windows.Forms.HelpNavigator))
            resources.ApplyResources(Me.lnkHelp, "lnkHelp")
            Me.lnkHelp.Name = "lnkHelp"
            Me.HelpProvider1.SetShowHelp(Me.lnkHelp, CType(resources.GetObject("lnkHelp.ShowHelp"), Boolean))
            Me.lnkHelp.TabStop = True
            '
            'btnRead_Acs
            '
            resources.ApplyResources(Me.btnRead_Acs, "btnRead_Acs")
            Me.btnRead_Acs.Name = "btnRead_Acs"
            Me.btnRead_Acs.Tag = "02831"
            Me.ToolTip1.SetToolTip(Me.btnRead_Acs, resources.GetString("btnRead_Acs.ToolTip"))
            '
            'HelpProvider1
            '
            resources.ApplyResources(Me.HelpProvider1, "HelpProvider1")
            '
            'FWizardMain
            '
            Me.AcceptButton = Me.btnNext_Acs
            resources.ApplyResources(Me, "$this")
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.CancelButton = Me.btnCancel
            Me.Controls.Add(Me.btnRead_Acs)
            Me.Controls.Add(Me.btnBack_Acs)
            Me.Controls.Add(Me.btnNext_Acs)
            Me.Controls.Add(Me.btnCancel)
            Me.Controls.Add(Me.lnkHelp)
            Me.Controls.Add(Me.pnlClient_No)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.HelpProvider1.SetHelpKeyword(Me, resources.GetString("$this.HelpKeyword"))
            Me.HelpProvider1.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "FWizardMain"
            Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
            Me.ShowInTaskbar = False
            Me.ResumeLayout(False)

        End Sub
#End Region

    End Class
End Namespace
