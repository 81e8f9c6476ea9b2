Namespace RTUAFileLib.GUI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBioGroupNumber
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

    Friend WithEvents lblBioGroupNumber_Acs As System.Windows.Forms.Label
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtBioGroupNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblGroupNumber_Acs As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lblUnitNumber As System.Windows.Forms.Label

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタでは変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FBioGroupNumber))
        Me.lblBioGroupNumber_Acs = New System.Windows.Forms.Label()
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtBioGroupNumber = New System.Windows.Forms.TextBox()
        Me.lblGroupNumber_Acs = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.lblUnitNumber = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblBioGroupNumber_Acs
        '
        resources.ApplyResources(Me.lblBioGroupNumber_Acs, "lblBioGroupNumber_Acs")
        Me.lblBioGroupNumber_Acs.Name = "lblBioGroupNumber_Acs"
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
        'txtBioGroupNumber
        '
        resources.ApplyResources(Me.txtBioGroupNumber, "txtBioGroupNumber")
        Me.txtBioGroupNumber.Name = "txtBioGroupNumber"
        Me.txtBioGroupNumber.ShortcutsEnabled = False
        '
        'lblGroupNumber_Acs
        '
        Me.HelpProvider1.SetHelpKeyword(Me.lblGroupNumber_Acs, resources.GetString("lblGroupNumber_Acs.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me.lblGroupNumber_Acs, CType(resources.GetObject("lblGroupNumber_Acs.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        resources.ApplyResources(Me.lblGroupNumber_Acs, "lblGroupNumber_Acs")
        Me.lblGroupNumber_Acs.Name = "lblGroupNumber_Acs"
        Me.HelpProvider1.SetShowHelp(Me.lblGroupNumber_Acs, CType(resources.GetObject("lblGroupNumber_Acs.ShowHelp"), Boolean))
        Me.lblGroupNumber_Acs.Tag = "29596"
        '
        'HelpProvider1
        '
        resources.ApplyResources(Me.HelpProvider1, "HelpProvider1")
        '
        'lblUnitNumber
        '
        resources.ApplyResources(Me.lblUnitNumber, "lblUnitNumber")
        Me.lblUnitNumber.Name = "lblUnitNumber"
        '
        'FBioGroupNumber
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.lblUnitNumber)
        Me.Controls.Add(Me.lblBioGroupNumber_Acs)
        Me.Controls.Add(Me.lnkHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtBioGroupNumber)
        Me.Controls.Add(Me.lblGroupNumber_Acs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpProvider1.SetHelpKeyword(Me, resources.GetString("$this.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FBioGroupNumber"
        Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
