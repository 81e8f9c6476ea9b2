Namespace GUI.MdiChild.AuthSetting.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlEmpowermentAuthority
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkEdit_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkBoxAdmin_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkAdmin_Acs As System.Windows.Forms.CheckBox

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkAdmin_Acs = New System.Windows.Forms.CheckBox
        Me.chkEdit_Acs = New System.Windows.Forms.CheckBox
        Me.chkBoxAdmin_Acs = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'chkAdmin_Acs
        '
        Me.chkAdmin_Acs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAdmin_Acs.Location = New System.Drawing.Point(18, 37)
        Me.chkAdmin_Acs.Name = "chkAdmin_Acs"
        Me.chkAdmin_Acs.Size = New System.Drawing.Size(464, 20)
        Me.chkAdmin_Acs.TabIndex = 0
        Me.chkAdmin_Acs.Text = "Admin"
        '
        'chkEdit_Acs
        '
        Me.chkEdit_Acs.AutoSize = True
        Me.chkEdit_Acs.Location = New System.Drawing.Point(18, 15)
        Me.chkEdit_Acs.Name = "chkEdit_Acs"
        Me.chkEdit_Acs.Size = New System.Drawing.Size(69, 17)
        Me.chkEdit_Acs.TabIndex = 1
        Me.chkEdit_Acs.Text = "編集する"
        Me.chkEdit_Acs.UseVisualStyleBackColor = True
        '
        'chkBoxAdmin_Acs
        '
        Me.chkBoxAdmin_Acs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkBoxAdmin_Acs.Location = New System.Drawing.Point(18, 62)
        Me.chkBoxAdmin_Acs.Name = "chkBoxAdmin_Acs"
        Me.chkBoxAdmin_Acs.Size = New System.Drawing.Size(464, 20)
        Me.chkBoxAdmin_Acs.TabIndex = 2
        Me.chkBoxAdmin_Acs.Text = "BoxAdmin"
        '
        'UCtlEmpowermentAuthority
        '
        Me.Controls.Add(Me.chkEdit_Acs)
        Me.Controls.Add(Me.chkAdmin_Acs)
        Me.Controls.Add(Me.chkBoxAdmin_Acs)
        Me.Name = "UCtlEmpowermentAuthority"
        Me.Size = New System.Drawing.Size(496, 204)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
