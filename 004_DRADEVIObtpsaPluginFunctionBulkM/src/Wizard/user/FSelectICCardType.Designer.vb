Namespace Wizard.user
Partial Class FSelectICCardType
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents grpICCardType As System.Windows.Forms.GroupBox
    Friend WithEvents rdoTypeA As System.Windows.Forms.RadioButton
    Friend WithEvents rdoFelica As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FSelectICCardType))
        Me.lblDescription = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grpICCardType = New System.Windows.Forms.GroupBox
        Me.rdoFelica = New System.Windows.Forms.RadioButton
        Me.rdoTypeA = New System.Windows.Forms.RadioButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.grpICCardType.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDescription
        '
        resources.ApplyResources(Me.lblDescription, "lblDescription")
        Me.lblDescription.Name = "lblDescription"
        Me.HelpProvider1.SetShowHelp(Me.lblDescription, CType(resources.GetObject("lblDescription.ShowHelp"), Boolean))
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Name = "btnOK"
        Me.HelpProvider1.SetShowHelp(Me.btnOK, CType(resources.GetObject("btnOK.ShowHelp"), Boolean))
        Me.ToolTip1.SetToolTip(Me.btnOK, resources.GetString("btnOK.ToolTip"))
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.HelpProvider1.SetShowHelp(Me.btnCancel, CType(resources.GetObject("btnCancel.ShowHelp"), Boolean))
        Me.ToolTip1.SetToolTip(Me.btnCancel, resources.GetString("btnCancel.ToolTip"))
        '
        'grpICCardType
        '
        resources.ApplyResources(Me.grpICCardType, "grpICCardType")
        Me.grpICCardType.Controls.Add(Me.rdoFelica)
        Me.grpICCardType.Controls.Add(Me.rdoTypeA)
        Me.grpICCardType.Name = "grpICCardType"
        Me.HelpProvider1.SetShowHelp(Me.grpICCardType, CType(resources.GetObject("grpICCardType.ShowHelp"), Boolean))
        Me.grpICCardType.TabStop = False
        '
        'rdoFelica
        '
        resources.ApplyResources(Me.rdoFelica, "rdoFelica")
        Me.rdoFelica.Name = "rdoFelica"
        Me.HelpProvider1.SetShowHelp(Me.rdoFelica, CType(resources.GetObject("rdoFelica.ShowHelp"), Boolean))
        Me.ToolTip1.SetToolTip(Me.rdoFelica, resources.GetString("rdoFelica.ToolTip"))
        '
        'rdoTypeA
        '
        resources.ApplyResources(Me.rdoTypeA, "rdoTypeA")
        Me.rdoTypeA.Checked = True
        Me.rdoTypeA.Name = "rdoTypeA"
        Me.HelpProvider1.SetShowHelp(Me.rdoTypeA, CType(resources.GetObject("rdoTypeA.ShowHelp"), Boolean))
        Me.rdoTypeA.TabStop = True
        Me.ToolTip1.SetToolTip(Me.rdoTypeA, resources.GetString("rdoTypeA.ToolTip"))
        '
        'FSelectICCardType
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.btnCancel
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.grpICCardType)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblDescription)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpProvider1.SetHelpKeyword(Me, resources.GetString("$this.HelpKeyword"))
        Me.HelpProvider1.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FSelectICCardType"
        Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.ShowInTaskbar = False
        Me.grpICCardType.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
