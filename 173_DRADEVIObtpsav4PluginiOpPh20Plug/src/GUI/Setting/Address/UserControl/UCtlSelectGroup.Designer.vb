Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlSelectGroup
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

    Friend WithEvents grpSetting As System.Windows.Forms.GroupBox

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpSetting = New System.Windows.Forms.GroupBox
        Me.ctlIconList = New UCtlIconListAddress
        Me.lblGroupNo = New System.Windows.Forms.TextBox
        Me.lblGroupName = New System.Windows.Forms.TextBox
        Me.lblTitleGroupName = New System.Windows.Forms.Label
        Me.btnBrowse_AcsD = New System.Windows.Forms.Button
        Me.lblTitleGroupNo = New System.Windows.Forms.Label
        Me.grpSetting.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSetting
        '
        Me.grpSetting.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSetting.Controls.Add(Me.ctlIconList)
        Me.grpSetting.Controls.Add(Me.lblGroupNo)
        Me.grpSetting.Controls.Add(Me.lblGroupName)
        Me.grpSetting.Controls.Add(Me.lblTitleGroupName)
        Me.grpSetting.Controls.Add(Me.btnBrowse_AcsD)
        Me.grpSetting.Controls.Add(Me.lblTitleGroupNo)
        Me.grpSetting.Location = New System.Drawing.Point(8, 4)
        Me.grpSetting.Name = "grpSetting"
        Me.grpSetting.Size = New System.Drawing.Size(576, 196)
        Me.grpSetting.TabIndex = 0
        Me.grpSetting.TabStop = False
        Me.grpSetting.Text = "グループ宛先指定"
        '
        'ctlIconList
        '
        Me.ctlIconList.Location = New System.Drawing.Point(12, 144)
        Me.ctlIconList.Name = "ctlIconList"
        Me.ctlIconList.Size = New System.Drawing.Size(28, 20)
        Me.ctlIconList.TabIndex = 8
        '
        'lblGroupNo
        '
        Me.lblGroupNo.Location = New System.Drawing.Point(156, 24)
        Me.lblGroupNo.Name = "lblGroupNo"
        Me.lblGroupNo.ReadOnly = True
        Me.lblGroupNo.Size = New System.Drawing.Size(108, 19)
        Me.lblGroupNo.TabIndex = 1
        Me.lblGroupNo.Text = ""
        '
        'lblGroupName
        '
        Me.lblGroupName.Location = New System.Drawing.Point(156, 52)
        Me.lblGroupName.Name = "lblGroupName"
        Me.lblGroupName.ReadOnly = True
        Me.lblGroupName.Size = New System.Drawing.Size(404, 19)
        Me.lblGroupName.TabIndex = 3
        Me.lblGroupName.Text = ""
        '
        'lblTitleGroupName
        '
        Me.lblTitleGroupName.Location = New System.Drawing.Point(16, 48)
        Me.lblTitleGroupName.Name = "lblTitleGroupName"
        Me.lblTitleGroupName.Size = New System.Drawing.Size(136, 28)
        Me.lblTitleGroupName.TabIndex = 2
        Me.lblTitleGroupName.Text = "グループ名"
        Me.lblTitleGroupName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnBrowse_AcsD
        '
        Me.btnBrowse_AcsD.Location = New System.Drawing.Point(156, 84)
        Me.btnBrowse_AcsD.Name = "btnBrowse_AcsD"
        Me.btnBrowse_AcsD.Size = New System.Drawing.Size(108, 23)
        Me.btnBrowse_AcsD.TabIndex = 7
        Me.btnBrowse_AcsD.Text = "参照"
        '
        'lblTitleGroupNo
        '
        Me.lblTitleGroupNo.Location = New System.Drawing.Point(16, 24)
        Me.lblTitleGroupNo.Name = "lblTitleGroupNo"
        Me.lblTitleGroupNo.Size = New System.Drawing.Size(136, 20)
        Me.lblTitleGroupNo.TabIndex = 0
        Me.lblTitleGroupNo.Text = "グループNo"
        Me.lblTitleGroupNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UCtlSelectGroup
        '
        Me.Controls.Add(Me.grpSetting)
        Me.Name = "UCtlSelectGroup"
        Me.Size = New System.Drawing.Size(592, 210)
        Me.grpSetting.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnBrowse_AcsD As System.Windows.Forms.Button
    Friend WithEvents lblTitleGroupName As System.Windows.Forms.Label
    Friend WithEvents lblTitleGroupNo As System.Windows.Forms.Label
    Friend WithEvents lblGroupName As System.Windows.Forms.TextBox
    Friend WithEvents lblGroupNo As System.Windows.Forms.TextBox
    Friend WithEvents ctlIconList As UCtlIconListAddress


End Class
End Namespace
