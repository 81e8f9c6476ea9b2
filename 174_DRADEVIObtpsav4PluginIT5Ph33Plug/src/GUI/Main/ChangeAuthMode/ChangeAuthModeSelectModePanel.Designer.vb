Namespace GUI.Main.ChangeAuthMode
Partial Class ChangeAuthModeSelectModePanel
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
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
        Me.components = New System.ComponentModel.Container()
        Me.lblListView_Acs = New System.Windows.Forms.Label()
        Me.lstAuthTemplate = New System.Windows.Forms.ListView()
        Me.lblAuthMode = New System.Windows.Forms.Label()
        Me.txtAuthModeValue = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grpBoxOption = New System.Windows.Forms.GroupBox()
        Me.rdoBoxDelete = New System.Windows.Forms.RadioButton()
        Me.rdoBoxChgPublic = New System.Windows.Forms.RadioButton()
        Me.grpBoxOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblListView_Acs
        '
        Me.lblListView_Acs.Location = New System.Drawing.Point(14, 40)
        Me.lblListView_Acs.Name = "lblListView_Acs"
        Me.lblListView_Acs.Size = New System.Drawing.Size(338, 19)
        Me.lblListView_Acs.TabIndex = 2
        Me.lblListView_Acs.Text = "認証モード選択(&L):"
        Me.lblListView_Acs.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lstAuthTemplate
        '
        Me.lstAuthTemplate.Location = New System.Drawing.Point(12, 62)
        Me.lstAuthTemplate.Name = "lstAuthTemplate"
        Me.lstAuthTemplate.Size = New System.Drawing.Size(564, 163)
        Me.lstAuthTemplate.TabIndex = 3
        Me.lstAuthTemplate.UseCompatibleStateImageBehavior = False
        '
        'lblAuthMode
        '
        Me.lblAuthMode.Location = New System.Drawing.Point(12, 8)
        Me.lblAuthMode.Name = "lblAuthMode"
        Me.lblAuthMode.Size = New System.Drawing.Size(180, 19)
        Me.lblAuthMode.TabIndex = 4
        Me.lblAuthMode.Text = "現在の認証モード"
        Me.lblAuthMode.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtAuthModeValue
        '
        Me.txtAuthModeValue.Location = New System.Drawing.Point(200, 8)
        Me.txtAuthModeValue.Name = "txtAuthModeValue"
        Me.txtAuthModeValue.ReadOnly = True
        Me.txtAuthModeValue.Size = New System.Drawing.Size(382, 19)
        Me.txtAuthModeValue.TabIndex = 5
        '
        'grpBoxOption
        '
        Me.grpBoxOption.Controls.Add(Me.rdoBoxDelete)
        Me.grpBoxOption.Controls.Add(Me.rdoBoxChgPublic)
        Me.grpBoxOption.Location = New System.Drawing.Point(12, 231)
        Me.grpBoxOption.Name = "grpBoxOption"
        Me.grpBoxOption.Size = New System.Drawing.Size(564, 80)
        Me.grpBoxOption.TabIndex = 6
        Me.grpBoxOption.TabStop = False
        Me.grpBoxOption.Text = "ボックスの処理方法を選択します"
        '
        'rdoBoxDelete
        '
        Me.rdoBoxDelete.Location = New System.Drawing.Point(15, 50)
        Me.rdoBoxDelete.Name = "rdoBoxDelete"
        Me.rdoBoxDelete.Size = New System.Drawing.Size(455, 24)
        Me.rdoBoxDelete.TabIndex = 1
        Me.rdoBoxDelete.Text = "削除する"
        Me.rdoBoxDelete.UseVisualStyleBackColor = True
        '
        'rdoBoxChgPublic
        '
        Me.rdoBoxChgPublic.Checked = True
        Me.rdoBoxChgPublic.Location = New System.Drawing.Point(15, 18)
        Me.rdoBoxChgPublic.Name = "rdoBoxChgPublic"
        Me.rdoBoxChgPublic.Size = New System.Drawing.Size(455, 26)
        Me.rdoBoxChgPublic.TabIndex = 0
        Me.rdoBoxChgPublic.TabStop = True
        Me.rdoBoxChgPublic.Text = "共有ボックスに変更して残す"
        Me.rdoBoxChgPublic.UseVisualStyleBackColor = True
        '
        'ChangeAuthModeSelectModePanel
        '
        Me.Controls.Add(Me.grpBoxOption)
        Me.Controls.Add(Me.txtAuthModeValue)
        Me.Controls.Add(Me.lblAuthMode)
        Me.Controls.Add(Me.lblListView_Acs)
        Me.Controls.Add(Me.lstAuthTemplate)
        Me.Name = "ChangeAuthModeSelectModePanel"
        Me.Size = New System.Drawing.Size(594, 319)
        Me.grpBoxOption.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblListView_Acs As System.Windows.Forms.Label
    Friend WithEvents lstAuthTemplate As System.Windows.Forms.ListView
    Friend WithEvents lblAuthMode As System.Windows.Forms.Label
    Friend WithEvents txtAuthModeValue As System.Windows.Forms.TextBox
    Friend WithEvents grpBoxOption As System.Windows.Forms.GroupBox
    Friend WithEvents rdoBoxDelete As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBoxChgPublic As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
End Namespace
