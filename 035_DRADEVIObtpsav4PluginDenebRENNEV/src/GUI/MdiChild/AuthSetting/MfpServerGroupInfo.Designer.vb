Namespace GUI.MdiChild.AuthSetting
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MfpServerGroupInfo
    Inherits AbstractMfpView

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

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblTitleServerGroupInfo As System.Windows.Forms.Label
    Friend WithEvents lblDefault As System.Windows.Forms.Label
    Friend WithEvents btnDelete_AcsD As System.Windows.Forms.Button
    Friend WithEvents EditContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents pnlTitle As System.Windows.Forms.Panel
    Friend WithEvents pnlButton As System.Windows.Forms.Panel
    Friend WithEvents btnEdit_AcsD As System.Windows.Forms.Button
    Friend WithEvents ctmDefaultSetting As System.Windows.Forms.MenuItem
    Friend WithEvents btnSetDefault_AcsD As System.Windows.Forms.Button
    Friend WithEvents pnlList As System.Windows.Forms.Panel
    Friend WithEvents lstServerGroupInfo As System.Windows.Forms.ListView
    Friend WithEvents ctmEdit As System.Windows.Forms.MenuItem
    Friend WithEvents ctmLine1 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmLine2 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmDelete As System.Windows.Forms.MenuItem
    Friend WithEvents ctlIconList As Setting.Authentication.UserControl.UCtlIconListAuth

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlTitle = New System.Windows.Forms.Panel
        Me.pnlList = New System.Windows.Forms.Panel
        Me.lstServerGroupInfo = New System.Windows.Forms.ListView
        Me.EditContextMenu = New System.Windows.Forms.ContextMenu
        Me.ctmEdit = New System.Windows.Forms.MenuItem
        Me.ctmLine1 = New System.Windows.Forms.MenuItem
        Me.ctmDelete = New System.Windows.Forms.MenuItem
        Me.ctmLine2 = New System.Windows.Forms.MenuItem
        Me.ctmDefaultSetting = New System.Windows.Forms.MenuItem
        Me.lblTitleServerGroupInfo = New System.Windows.Forms.Label
        Me.lblDefault = New System.Windows.Forms.Label
        Me.pnlButton = New System.Windows.Forms.Panel
        Me.ctlIconList = New DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication.UserControl.UCtlIconListAuth
        Me.btnSetDefault_AcsD = New System.Windows.Forms.Button
        Me.btnDelete_AcsD = New System.Windows.Forms.Button
        Me.btnEdit_AcsD = New System.Windows.Forms.Button
        Me.pnlTitle.SuspendLayout()
        Me.pnlList.SuspendLayout()
        Me.pnlButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTitle
        '
        Me.pnlTitle.Controls.Add(Me.pnlList)
        Me.pnlTitle.Controls.Add(Me.lblTitleServerGroupInfo)
        Me.pnlTitle.Controls.Add(Me.lblDefault)
        Me.pnlTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTitle.Location = New System.Drawing.Point(0, 0)
        Me.pnlTitle.Name = "pnlTitle"
        Me.pnlTitle.Size = New System.Drawing.Size(529, 429)
        Me.pnlTitle.TabIndex = 0
        '
        'pnlList
        '
        Me.pnlList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlList.Controls.Add(Me.lstServerGroupInfo)
        Me.pnlList.Location = New System.Drawing.Point(0, 36)
        Me.pnlList.Name = "pnlList"
        Me.pnlList.Size = New System.Drawing.Size(368, 392)
        Me.pnlList.TabIndex = 2
        '
        'lstServerGroupInfo
        '
        Me.lstServerGroupInfo.ContextMenu = Me.EditContextMenu
        Me.lstServerGroupInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstServerGroupInfo.Location = New System.Drawing.Point(0, 0)
        Me.lstServerGroupInfo.Name = "lstServerGroupInfo"
        Me.lstServerGroupInfo.Size = New System.Drawing.Size(368, 392)
        Me.lstServerGroupInfo.TabIndex = 0
        Me.lstServerGroupInfo.UseCompatibleStateImageBehavior = False
        '
        'EditContextMenu
        '
        Me.EditContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctmEdit, Me.ctmLine1, Me.ctmDelete, Me.ctmLine2, Me.ctmDefaultSetting})
        '
        'ctmEdit
        '
        Me.ctmEdit.Index = 0
        Me.ctmEdit.Text = "編集"
        '
        'ctmLine1
        '
        Me.ctmLine1.Index = 1
        Me.ctmLine1.Text = "-"
        '
        'ctmDelete
        '
        Me.ctmDelete.Index = 2
        Me.ctmDelete.Text = "削除"
        '
        'ctmLine2
        '
        Me.ctmLine2.Index = 3
        Me.ctmLine2.Text = "-"
        '
        'ctmDefaultSetting
        '
        Me.ctmDefaultSetting.Index = 4
        Me.ctmDefaultSetting.Text = "既定に設定"
        '
        'lblTitleServerGroupInfo
        '
        Me.lblTitleServerGroupInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitleServerGroupInfo.Location = New System.Drawing.Point(4, 6)
        Me.lblTitleServerGroupInfo.Name = "lblTitleServerGroupInfo"
        Me.lblTitleServerGroupInfo.Size = New System.Drawing.Size(212, 24)
        Me.lblTitleServerGroupInfo.TabIndex = 1
        Me.lblTitleServerGroupInfo.Text = "サーバーグループ一覧:"
        '
        'lblDefault
        '
        Me.lblDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDefault.Location = New System.Drawing.Point(216, 8)
        Me.lblDefault.Name = "lblDefault"
        Me.lblDefault.Size = New System.Drawing.Size(152, 24)
        Me.lblDefault.TabIndex = 0
        Me.lblDefault.Tag = "29283"
        Me.lblDefault.Text = "*:既定"
        Me.lblDefault.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlButton
        '
        Me.pnlButton.Controls.Add(Me.ctlIconList)
        Me.pnlButton.Controls.Add(Me.btnSetDefault_AcsD)
        Me.pnlButton.Controls.Add(Me.btnDelete_AcsD)
        Me.pnlButton.Controls.Add(Me.btnEdit_AcsD)
        Me.pnlButton.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlButton.Location = New System.Drawing.Point(369, 0)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(160, 429)
        Me.pnlButton.TabIndex = 2
        '
        'ctlIconList
        '
        Me.ctlIconList.Location = New System.Drawing.Point(68, 202)
        Me.ctlIconList.Name = "ctlIconList"
        Me.ctlIconList.Size = New System.Drawing.Size(24, 24)
        Me.ctlIconList.TabIndex = 4
        '
        'btnSetDefault_AcsD
        '
        Me.btnSetDefault_AcsD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSetDefault_AcsD.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSetDefault_AcsD.Location = New System.Drawing.Point(8, 134)
        Me.btnSetDefault_AcsD.Name = "btnSetDefault_AcsD"
        Me.btnSetDefault_AcsD.Size = New System.Drawing.Size(144, 47)
        Me.btnSetDefault_AcsD.TabIndex = 3
        Me.btnSetDefault_AcsD.Tag = "20665"
        Me.btnSetDefault_AcsD.Text = "既定に設定(&U)"
        '
        'btnDelete_AcsD
        '
        Me.btnDelete_AcsD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete_AcsD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete_AcsD.Location = New System.Drawing.Point(8, 68)
        Me.btnDelete_AcsD.Name = "btnDelete_AcsD"
        Me.btnDelete_AcsD.Size = New System.Drawing.Size(144, 29)
        Me.btnDelete_AcsD.TabIndex = 4
        Me.btnDelete_AcsD.Text = "削除(&L)"
        '
        'btnEdit_AcsD
        '
        Me.btnEdit_AcsD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit_AcsD.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnEdit_AcsD.Location = New System.Drawing.Point(8, 36)
        Me.btnEdit_AcsD.Name = "btnEdit_AcsD"
        Me.btnEdit_AcsD.Size = New System.Drawing.Size(144, 29)
        Me.btnEdit_AcsD.TabIndex = 1
        Me.btnEdit_AcsD.Tag = "40502"
        Me.btnEdit_AcsD.Text = "編集(&I)"
        '
        'MfpServerGroupInfo
        '
        Me.Controls.Add(Me.pnlButton)
        Me.Controls.Add(Me.pnlTitle)
        Me.Name = "MfpServerGroupInfo"
        Me.Size = New System.Drawing.Size(529, 429)
        Me.pnlTitle.ResumeLayout(False)
        Me.pnlList.ResumeLayout(False)
        Me.pnlButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
