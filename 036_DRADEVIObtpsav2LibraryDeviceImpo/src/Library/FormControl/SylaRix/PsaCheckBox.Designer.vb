Namespace Library.FormControl.SylaRix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PsaCheckBox
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkBox As System.Windows.Forms.CheckBox
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents pnlBase As System.Windows.Forms.Panel
    '注: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlBase = New System.Windows.Forms.Panel()
        Me.chkBox = New System.Windows.Forms.CheckBox()
        Me.lblText = New System.Windows.Forms.Label()
        Me.pnlBase.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBase
        '
        Me.pnlBase.Controls.Add(Me.chkBox)
        Me.pnlBase.Controls.Add(Me.lblText)
        Me.pnlBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBase.Location = New System.Drawing.Point(0, 0)
        Me.pnlBase.Name = "pnlBase"
        Me.pnlBase.Size = New System.Drawing.Size(400, 20)
        Me.pnlBase.TabIndex = 3
        '
        'chkBox
        '
        Me.chkBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkBox.Location = New System.Drawing.Point(200, 0)
        Me.chkBox.Name = "chkBox"
        Me.chkBox.Size = New System.Drawing.Size(200, 20)
        Me.chkBox.TabIndex = 3
        Me.chkBox.Text = "CheckBox1"
        '
        'lblText
        '
        Me.lblText.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblText.Location = New System.Drawing.Point(0, 0)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(200, 20)
        Me.lblText.TabIndex = 2
        Me.lblText.Text = "Label1"
        Me.lblText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PsaCheckBox
        '
        Me.Controls.Add(Me.pnlBase)
        Me.Name = "PsaCheckBox"
        Me.Size = New System.Drawing.Size(400, 20)
        Me.pnlBase.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
