Namespace Wizard.track
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectTrackMode
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkTrackTypePasswordOnly_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents chkTrackTypeTrackName_Acs As System.Windows.Forms.RadioButton
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectTrackMode))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkTrackTypePasswordOnly_Acs = New System.Windows.Forms.RadioButton
        Me.chkTrackTypeTrackName_Acs = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkTrackTypePasswordOnly_Acs
        '
        resources.ApplyResources(Me.chkTrackTypePasswordOnly_Acs, "chkTrackTypePasswordOnly_Acs")
        Me.chkTrackTypePasswordOnly_Acs.Name = "chkTrackTypePasswordOnly_Acs"
        Me.ToolTip1.SetToolTip(Me.chkTrackTypePasswordOnly_Acs, resources.GetString("chkTrackTypePasswordOnly_Acs.ToolTip"))
        '
        'chkTrackTypeTrackName_Acs
        '
        resources.ApplyResources(Me.chkTrackTypeTrackName_Acs, "chkTrackTypeTrackName_Acs")
        Me.chkTrackTypeTrackName_Acs.Name = "chkTrackTypeTrackName_Acs"
        Me.ToolTip1.SetToolTip(Me.chkTrackTypeTrackName_Acs, resources.GetString("chkTrackTypeTrackName_Acs.ToolTip"))
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkTrackTypePasswordOnly_Acs)
        Me.GroupBox1.Controls.Add(Me.chkTrackTypeTrackName_Acs)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'SelectTrackMode
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "SelectTrackMode"
        resources.ApplyResources(Me, "$this")
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
