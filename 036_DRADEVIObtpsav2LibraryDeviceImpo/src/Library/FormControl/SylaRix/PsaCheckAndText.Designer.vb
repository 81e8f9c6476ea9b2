Namespace Library.FormControl.SylaRix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PsaCheckAndText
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

    Friend WithEvents chkEnable As System.Windows.Forms.CheckBox
    Friend WithEvents pnlBase As System.Windows.Forms.Panel
    Friend WithEvents pnlSpace As System.Windows.Forms.Panel
    Friend WithEvents txtInput As PsaTextBox
    '注:  以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlBase = New System.Windows.Forms.Panel()
        Me.txtInput = New DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.FormControl.SylaRix.PsaTextBox()
        Me.pnlSpace = New System.Windows.Forms.Panel()
        Me.chkEnable = New System.Windows.Forms.CheckBox()
        Me.pnlBase.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBase
        '
        Me.pnlBase.Controls.Add(Me.txtInput)
        Me.pnlBase.Controls.Add(Me.pnlSpace)
        Me.pnlBase.Controls.Add(Me.chkEnable)
        Me.pnlBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBase.Location = New System.Drawing.Point(0, 0)
        Me.pnlBase.Name = "pnlBase"
        Me.pnlBase.Size = New System.Drawing.Size(400, 40)
        Me.pnlBase.TabIndex = 0
        '
        'txtInput
        '
        Me.txtInput.CheckType = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.Check.Status.Type.NoOperation
        Me.txtInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInput.Label = "設定値"
        Me.txtInput.LabelAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtInput.LabelResource = Nothing
        Me.txtInput.LabelSize = New System.Drawing.Size(84, 20)
        Me.txtInput.Location = New System.Drawing.Point(20, 20)
        Me.txtInput.Name = "txtInput"
        Me.txtInput.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtInput.ProhibitCharacters = ""
        Me.txtInput.Size = New System.Drawing.Size(380, 20)
        Me.txtInput.TabIndex = 3
        '
        'pnlSpace
        '
        Me.pnlSpace.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSpace.Location = New System.Drawing.Point(0, 20)
        Me.pnlSpace.Name = "pnlSpace"
        Me.pnlSpace.Size = New System.Drawing.Size(20, 20)
        Me.pnlSpace.TabIndex = 2
        '
        'chkEnable
        '
        Me.chkEnable.BackColor = System.Drawing.SystemColors.Control
        Me.chkEnable.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkEnable.Location = New System.Drawing.Point(0, 0)
        Me.chkEnable.Name = "chkEnable"
        Me.chkEnable.Size = New System.Drawing.Size(400, 20)
        Me.chkEnable.TabIndex = 0
        Me.chkEnable.Tag = "02869"
        Me.chkEnable.Text = "使用可能"
        '
        'PsaCheckAndText
        '
        Me.Controls.Add(Me.pnlBase)
        Me.Name = "PsaCheckAndText"
        Me.Size = New System.Drawing.Size(400, 40)
        Me.pnlBase.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
