Namespace Library.FormControl.SylaRix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PsaComboBox
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents pnlBase As System.Windows.Forms.Panel
    Friend WithEvents cmbBox As DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.FormControl.SylaRix.PsaComboBoxComponent
    Friend WithEvents lblText As System.Windows.Forms.Label

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlBase = New System.Windows.Forms.Panel
        Me.cmbBox = New DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.FormControl.SylaRix.PsaComboBoxComponent
        Me.lblText = New System.Windows.Forms.Label
        Me.pnlBase.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBase
        '
        Me.pnlBase.Controls.Add(Me.cmbBox)
        Me.pnlBase.Controls.Add(Me.lblText)
        Me.pnlBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBase.Location = New System.Drawing.Point(0, 0)
        Me.pnlBase.Name = "pnlBase"
        Me.pnlBase.Size = New System.Drawing.Size(400, 20)
        Me.pnlBase.TabIndex = 2
        '
        'cmbBox
        '
        Me.cmbBox.DisplayMember = "1"
        Me.cmbBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBox.ItemHeight = 12
        Me.cmbBox.Location = New System.Drawing.Point(200, 0)
        Me.cmbBox.Name = "cmbBox"
        Me.cmbBox.Size = New System.Drawing.Size(200, 20)
        Me.cmbBox.TabIndex = 2
        '
        'lblText
        '
        Me.lblText.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblText.Location = New System.Drawing.Point(0, 0)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(200, 20)
        Me.lblText.TabIndex = 1
        Me.lblText.Text = "Label1"
        '
        'PsaComboBox
        '
        Me.Controls.Add(Me.pnlBase)
        Me.Name = "PsaComboBox"
        Me.Size = New System.Drawing.Size(400, 20)
        Me.pnlBase.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
