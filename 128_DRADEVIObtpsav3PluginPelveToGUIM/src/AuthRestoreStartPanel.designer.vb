<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AuthRestoreStartPanel
    Inherits System.Windows.Forms.UserControl

    'UserControl は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents pbxIcon As System.Windows.Forms.PictureBox
    Friend WithEvents grpCounter As System.Windows.Forms.GroupBox
    Friend WithEvents grpReferGroup As System.Windows.Forms.GroupBox
    Friend WithEvents rdoBackup As System.Windows.Forms.RadioButton
    Friend WithEvents rdoZero As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDoRestore As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNotRestore As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(AuthRestoreStartPanel))
        Me.lblDescription = New System.Windows.Forms.Label
        Me.grpCounter = New System.Windows.Forms.GroupBox
        Me.rdoZero = New System.Windows.Forms.RadioButton
        Me.rdoBackup = New System.Windows.Forms.RadioButton
        Me.grpReferGroup = New System.Windows.Forms.GroupBox
        Me.rdoNotRestore = New System.Windows.Forms.RadioButton
        Me.rdoDoRestore = New System.Windows.Forms.RadioButton
        Me.pbxIcon = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.grpCounter.SuspendLayout()
        Me.grpReferGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(14, 10)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(390, 24)
        Me.lblDescription.TabIndex = 0
        Me.lblDescription.Text = "認証のリストアを開始しますぅ"
        '
        'grpCounter
        '
        Me.grpCounter.Controls.Add(Me.rdoZero)
        Me.grpCounter.Controls.Add(Me.rdoBackup)
        Me.grpCounter.Location = New System.Drawing.Point(14, 58)
        Me.grpCounter.Name = "grpCounter"
        Me.grpCounter.Size = New System.Drawing.Size(392, 72)
        Me.grpCounter.TabIndex = 1
        Me.grpCounter.TabStop = False
        Me.grpCounter.Text = "カウンタ"
        '
        'rdoZero
        '
        Me.rdoZero.Location = New System.Drawing.Point(16, 46)
        Me.rdoZero.Name = "rdoZero"
        Me.rdoZero.Size = New System.Drawing.Size(346, 22)
        Me.rdoZero.TabIndex = 1
        Me.rdoZero.Text = "ゼロ"
        '
        'rdoBackup
        '
        Me.rdoBackup.Location = New System.Drawing.Point(16, 20)
        Me.rdoBackup.Name = "rdoBackup"
        Me.rdoBackup.Size = New System.Drawing.Size(346, 22)
        Me.rdoBackup.TabIndex = 0
        Me.rdoBackup.TabStop = True
        Me.rdoBackup.Text = "バックアップ"
        '
        'grpReferGroup
        '
        Me.grpReferGroup.Controls.Add(Me.rdoNotRestore)
        Me.grpReferGroup.Controls.Add(Me.rdoDoRestore)
        Me.grpReferGroup.Location = New System.Drawing.Point(14, 138)
        Me.grpReferGroup.Name = "grpReferGroup"
        Me.grpReferGroup.Size = New System.Drawing.Size(392, 72)
        Me.grpReferGroup.TabIndex = 2
        Me.grpReferGroup.TabStop = False
        Me.grpReferGroup.Text = "参照許可"
        '
        'rdoNotRestore
        '
        Me.rdoNotRestore.Location = New System.Drawing.Point(16, 45)
        Me.rdoNotRestore.Name = "rdoNotRestore"
        Me.rdoNotRestore.Size = New System.Drawing.Size(346, 22)
        Me.rdoNotRestore.TabIndex = 2
        Me.rdoNotRestore.Text = "しない"
        '
        'rdoDoRestore
        '
        Me.rdoDoRestore.Location = New System.Drawing.Point(16, 20)
        Me.rdoDoRestore.Name = "rdoDoRestore"
        Me.rdoDoRestore.Size = New System.Drawing.Size(346, 22)
        Me.rdoDoRestore.TabIndex = 1
        Me.rdoDoRestore.TabStop = True
        Me.rdoDoRestore.Text = "する"
        '
        'pbxIcon
        '
        Me.pbxIcon.Image = CType(resources.GetObject("pbxIcon.Image"), System.Drawing.Image)
        Me.pbxIcon.Location = New System.Drawing.Point(14, 232)
        Me.pbxIcon.Name = "pbxIcon"
        Me.pbxIcon.Size = New System.Drawing.Size(24, 22)
        Me.pbxIcon.TabIndex = 3
        Me.pbxIcon.TabStop = False
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(48, 232)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(510, 64)
        Me.txtDescription.TabIndex = 4
        Me.txtDescription.Text = ""
        '
        'AuthRestoreStartPanel
        '
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.pbxIcon)
        Me.Controls.Add(Me.grpReferGroup)
        Me.Controls.Add(Me.grpCounter)
        Me.Controls.Add(Me.lblDescription)
        Me.Name = "AuthRestoreStartPanel"
        Me.Size = New System.Drawing.Size(594, 319)
        Me.grpCounter.ResumeLayout(False)
        Me.grpReferGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox

End Class
