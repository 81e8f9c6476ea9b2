Namespace Library.FormControl.SylaRix
Partial Public Class PsaTextBox
    Inherits System.Windows.Forms.UserControl

    'ユーザー コントロールがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlBase As System.Windows.Forms.Panel
    Friend WithEvents txtText As DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.FormControl.SylaRix.PsaTextBoxComponent
    Friend WithEvents lblText As System.Windows.Forms.Label

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlBase = New System.Windows.Forms.Panel()
        Me.txtText = New DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.FormControl.SylaRix.PsaTextBoxComponent()
        Me.lblText = New System.Windows.Forms.Label()
        Me.pnlBase.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBase
        '
        Me.pnlBase.Controls.Add(Me.txtText)
        Me.pnlBase.Controls.Add(Me.lblText)
        Me.pnlBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBase.Location = New System.Drawing.Point(0, 0)
        Me.pnlBase.Name = "pnlBase"
        Me.pnlBase.Size = New System.Drawing.Size(400, 20)
        Me.pnlBase.TabIndex = 2
        '
        'txtText
        '
        Me.txtText.CharacterType = 0
        Me.txtText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtText.Location = New System.Drawing.Point(84, 0)
        Me.txtText.Name = "txtText"
        Me.txtText.ProhibitCharacters = ""
        Me.txtText.PsaCheckType = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.Check.Status.Type.NoOperation
        Me.txtText.Size = New System.Drawing.Size(316, 19)
        Me.txtText.TabIndex = 2
        Me.txtText.Text = "TextBox1"
        '
        'lblText
        '
        Me.lblText.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblText.Location = New System.Drawing.Point(0, 0)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(84, 20)
        Me.lblText.TabIndex = 1
        Me.lblText.Text = "Label1"
        '
        'PsaTextBox
        '
        Me.Controls.Add(Me.pnlBase)
        Me.Name = "PsaTextBox"
        Me.Size = New System.Drawing.Size(400, 20)
        Me.pnlBase.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
