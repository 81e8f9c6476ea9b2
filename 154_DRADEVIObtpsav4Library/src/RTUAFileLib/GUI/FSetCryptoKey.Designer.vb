Namespace RTUAFileLib.GUI
    Partial Class FSetCryptoKey
        Inherits System.Windows.Forms.Form

#Region " Windows 7:@wʐ݌vŕKvŁx"
        Friend WithEvents lblPasswordConfirm_Acs As System.Windows.Forms.Label
        Friend WithEvents txtPasswordConfirm As System.Windows.Forms.TextBox
        Friend WithEvents lblPassword_Acs As System.Windows.Forms.Label
        Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
        Friend WithEvents btnCancel As System.Windows.Forms.Button
        Friend WithEvents btnOK As System.Windows.Forms.Button
        Private WithEvents txtPassword As System.Windows.Forms.TextBox
        Friend WithEvents lblPassword As System.Windows.Forms.Label
        Private components As System.ComponentModel.IContainer
        Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
        Public WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
        <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FSetCryptoKey))
            Me.lblPasswordConfirm_Acs = New System.Windows.Forms.Label()
            Me.txtPasswordConfirm = New System.Windows.Forms.TextBox()
            Me.lblPassword_Acs = New System.Windows.Forms.Label()
            Me.lnkHelp = New System.Windows.Forms.LinkLabel()
            Me.btnCancel = New System.Windows.Forms.Button()
            Me.btnOK = New System.Windows.Forms.Button()
            Me.txtPassword = New System.Windows.Forms.TextBox()
            Me.lblPassword = New System.Windows.Forms.Label()
            Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
            Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
            Me.SuspendLayout()
            '
            'lblPasswordConfirm_Acs
            '
            resources.ApplyResources(Me.lblPasswordConfirm_Acs, "lblPasswordConfirm_Acs")
            Me.lblPasswordConfirm_Acs.Name = "lblPasswordConfirm_Acs"
            '
            'txtPasswordConfirm
            '
            resources.ApplyResources(Me.txtPasswordConfirm, "txtPasswordConfirm")
            Me.txtPasswordConfirm.Name = "txtPasswordConfirm"
            '
            'lblPassword_Acs
            '
            resources.ApplyResources(Me.lblPassword_Acs, "lblPassword_Acs")
            Me.lblPassword_Acs.Name = "lblPassword_Acs"
            '
            'lnkHelp
            '
            resources.ApplyResources(Me.lnkHelp, "lnkHelp")
            Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
            Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
            Me.HelpProvider1.SetHelpKeyword(Me.lnkHelp, resources.GetString("lnkHelp.HelpKeyword"))
            Me.HelpProvider1.SetHelpNavigator(Me.lnkHelp, CType(resources.GetObject("lnkHelp.HelpNavigator"), System.Windows.Forms.HelpNavigator))
            Me.lnkHelp.Name = "lnkHelp"
            Me.HelpProvider1.SetShowHelp(Me.lnkHelp, CType(resources.GetObject("lnkHelp.ShowHelp"), Boolean))
            Me.lnkHelp.TabStop = True
            Me.lnkHelp.Tag = "02611"
            '
            'btnCancel
            '
            resources.ApplyResources(Me.btnCancel, "btnCancel")
            Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancel.Name = "btnCancel"
            Me.btnCancel.Tag = "02124"
            '
            'btnOK
            '
            resources.ApplyResources(Me.btnOK, "btnOK")
            Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.btnOK.Name = "btnOK"
            Me.btnOK.Tag = "02274"
            '
            'txtPassword
            '
            resources.ApplyResources(Me.txtPassword, "txtPassword")
            Me.txtPassword.Name = "txtPassword"
            '
            'lblPassword
            '
            Me.HelpProvider1.SetHelpKeyword(Me.lblPassword, resources.GetString("lblPassword.HelpKeyword"))
            Me.HelpProvider1.SetHelpNavigator(Me.lblPassword, CType(resources.GetObject("lblPassword.HelpNavigator"), System.Windows.Forms.HelpNavigator))
            resources.ApplyResources(Me.lblPassword, "lblPassword")
            Me.lblPassword.Name = "lblPassword"
            Me.HelpProvider1.SetShowHelp(Me.lblPassword, CType(resources.GetObject("lblPassword.ShowHelp"), Boolean))
            Me.lblPassword.Tag = "29596"
            '
            'HelpProvider1
            '
            resources.ApplyResources(Me.HelpProvider1, "HelpProvider1")
            '
            'FSetCryptoKey
            '
            Me.AcceptButton = Me.btnOK
            resources.ApplyResources(Me, "$this")
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.CancelButton = Me.btnCancel
            Me.Controls.Add(Me.lblPasswordConfirm_Acs)
            Me.Controls.Add(Me.txtPasswordConfirm)
            Me.Controls.Add(Me.lblPassword_Acs)
            Me.Controls.Add(Me.lnkHelp)
            Me.Controls.Add(Me.btnCancel)
            Me.Controls.Add(Me.btnOK)
            Me.Controls.Add(Me.txtPassword)
            Me.Controls.Add(Me.lblPassword)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.HelpProvider1.SetHelpKeyword(Me, resources.GetString("$this.HelpKeyword"))
            Me.HelpProvider1.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "FSetCryptoKey"
            Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
#End Region

    End Class
End Namespace
