Namespace Library.FormControl.SylaRix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PsaNumeric
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlBase = New System.Windows.Forms.Panel()
        Me.numText = New DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.FormControl.SylaRix.PsaNumericComponent()
        Me.lblText = New System.Windows.Forms.Label()
        Me.pnlBase.SuspendLayout()
        CType(Me.numText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBase
        '
        Me.pnlBase.Controls.Add(Me.numText)
        Me.pnlBase.Controls.Add(Me.lblText)
        Me.pnlBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBase.Location = New System.Drawing.Point(0, 0)
        Me.pnlBase.Name = "pnlBase"
        Me.pnlBase.Size = New System.Drawing.Size(400, 20)
        Me.pnlBase.TabIndex = 2
        '
        'numText
        '
        Me.numText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.numText.Location = New System.Drawing.Point(250, 0)
        Me.numText.Name = "numText"
        Me.numText.Size = New System.Drawing.Size(150, 19)
        Me.numText.TabIndex = 2
        Me.numText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblText
        '
        Me.lblText.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblText.Location = New System.Drawing.Point(0, 0)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(250, 20)
        Me.lblText.TabIndex = 1
        Me.lblText.Text = "Label1"
        '
        'PsaNumeric
        '
        Me.Controls.Add(Me.pnlBase)
        Me.Name = "PsaNumeric"
        Me.Size = New System.Drawing.Size(400, 20)
        Me.pnlBase.ResumeLayout(False)
        CType(Me.numText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBase As System.Windows.Forms.Panel
    Friend WithEvents numText As DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.FormControl.SylaRix.PsaNumericComponent
    Friend WithEvents lblText As System.Windows.Forms.Label

End Class
End Namespace
