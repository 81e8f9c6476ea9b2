Namespace GUI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FICCardSerialRead
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnClear_Acs As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnReadCardID_Acs As System.Windows.Forms.Button
    Friend WithEvents lblUserList_Acs As System.Windows.Forms.Label
    Friend WithEvents ltvUser As System.Windows.Forms.ListView
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Public WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FICCardSerialRead))
        Me.btnClear_Acs = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnReadCardID_Acs = New System.Windows.Forms.Button()
        Me.lblUserList_Acs = New System.Windows.Forms.Label()
        Me.ltvUser = New System.Windows.Forms.ListView()
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'btnClear_Acs
        '
        resources.ApplyResources(Me.btnClear_Acs, "btnClear_Acs")
        Me.btnClear_Acs.Name = "btnClear_Acs"
        Me.HelpProvider1.SetShowHelp(Me.btnClear_Acs, CType(resources.GetObject("btnClear_Acs.ShowHelp"), Boolean))
        Me.btnClear_Acs.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnClear_Acs, resources.GetString("btnClear_Acs.ToolTip"))
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.HelpProvider1.SetShowHelp(Me.btnCancel, CType(resources.GetObject("btnCancel.ShowHelp"), Boolean))
        Me.ToolTip1.SetToolTip(Me.btnCancel, resources.GetString("btnCancel.ToolTip"))
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.HelpProvider1.SetShowHelp(Me.btnOK, CType(resources.GetObject("btnOK.ShowHelp"), Boolean))
        Me.ToolTip1.SetToolTip(Me.btnOK, resources.GetString("btnOK.ToolTip"))
        '
        'btnReadCardID_Acs
        '
        resources.ApplyResources(Me.btnReadCardID_Acs, "btnReadCardID_Acs")
        Me.btnReadCardID_Acs.Name = "btnReadCardID_Acs"
        Me.HelpProvider1.SetShowHelp(Me.btnReadCardID_Acs, CType(resources.GetObject("btnReadCardID_Acs.ShowHelp"), Boolean))
        Me.ToolTip1.SetToolTip(Me.btnReadCardID_Acs, resources.GetString("btnReadCardID_Acs.ToolTip"))
        '
        'lblUserList_Acs
        '
        resources.ApplyResources(Me.lblUserList_Acs, "lblUserList_Acs")
        Me.lblUserList_Acs.Name = "lblUserList_Acs"
        Me.HelpProvider1.SetShowHelp(Me.lblUserList_Acs, CType(resources.GetObject("lblUserList_Acs.ShowHelp"), Boolean))
        '
        'ltvUser
        '
        resources.ApplyResources(Me.ltvUser, "ltvUser")
        Me.ltvUser.Name = "ltvUser"
        Me.HelpProvider1.SetShowHelp(Me.ltvUser, CType(resources.GetObject("ltvUser.ShowHelp"), Boolean))
        Me.ltvUser.TabStop = False
        Me.ltvUser.UseCompatibleStateImageBehavior = False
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
        Me.lnkHelp.UseCompatibleTextRendering = True
        '
        'FICCardSerialRead
        '
        resources.ApplyResources(Me.HelpProvider1, "HelpProvider1")
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.lnkHelp)
        Me.Controls.Add(Me.btnClear_Acs)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnReadCardID_Acs)
        Me.Controls.Add(Me.lblUserList_Acs)
        Me.Controls.Add(Me.ltvUser)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        HelpProvider1.SetHelpKeyword(Me, resources.GetString("$this.HelpKeyword"))
        HelpProvider1.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FICCardSerialRead"
        Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
