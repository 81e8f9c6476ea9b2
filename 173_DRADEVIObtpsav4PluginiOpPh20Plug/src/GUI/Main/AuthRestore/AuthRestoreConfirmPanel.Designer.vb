Namespace GUI.Main.AuthRestore
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AuthRestoreConfirmPanel
    Inherits System.Windows.Forms.UserControl

    'コントロールがdisposeをオーバーライドします。デザイナで必要です。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lstRestoreData As System.Windows.Forms.ListView
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lstRestoreData = New System.Windows.Forms.ListView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(14, 10)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(390, 24)
        Me.lblDescription.TabIndex = 4
        Me.lblDescription.Text = "バックアップデータの確認"
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lstRestoreData
        '
        Me.lstRestoreData.FullRowSelect = True
        Me.lstRestoreData.GridLines = True
        Me.lstRestoreData.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstRestoreData.Location = New System.Drawing.Point(14, 49)
        Me.lstRestoreData.Name = "lstRestoreData"
        Me.lstRestoreData.Size = New System.Drawing.Size(564, 253)
        Me.lstRestoreData.TabIndex = 5
        Me.lstRestoreData.View = System.Windows.Forms.View.Details
        '
        'AuthRestoreConfirmPanel
        '
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.lstRestoreData)
        Me.Name = "AuthRestoreConfirmPanel"
        Me.Size = New System.Drawing.Size(594, 319)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
