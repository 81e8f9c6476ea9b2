Namespace GUI.MdiChild.AuthSetting
Partial Class MfpTrackSetting
    Inherits AbstractMfpView

    'UserControl はコンポーネント一覧に後処理を実行するために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'コンポーネント デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャはコンポーネント デザイナで必要です。
    'コンポーネント デザイナを使って変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblTitleTrack As System.Windows.Forms.Label
    Friend WithEvents lblTrackItemCount As System.Windows.Forms.Label
    Friend WithEvents EditContextMenuTrack As System.Windows.Forms.ContextMenu
    Friend WithEvents btnDelete_Acs As System.Windows.Forms.Button
    Friend WithEvents pnlTitle As System.Windows.Forms.Panel
    Friend WithEvents pnlButton As System.Windows.Forms.Panel
    Friend WithEvents btnEdit_AcsD As System.Windows.Forms.Button
    Friend WithEvents btnListColumnSetting_AcsD As System.Windows.Forms.Button
    Friend WithEvents btnAdd_AcsD As System.Windows.Forms.Button
    Friend WithEvents ctmEdit As System.Windows.Forms.MenuItem
    Friend WithEvents ctmAppend As System.Windows.Forms.MenuItem
    Friend WithEvents ctmLine1 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmRemove As System.Windows.Forms.MenuItem
    Friend WithEvents ctmLine2 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmListColumnSetting As System.Windows.Forms.MenuItem
    Friend WithEvents ctmCopy As System.Windows.Forms.MenuItem
    Friend WithEvents ctmPaste As System.Windows.Forms.MenuItem
    Friend WithEvents pnlList As System.Windows.Forms.Panel
    Friend WithEvents lstTrack As System.Windows.Forms.ListView
    Friend WithEvents ctlIconList As GUI.Setting.Authentication.UserControl.UCtlIconListAuth

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MfpTrackSetting))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlTitle = New System.Windows.Forms.Panel
        Me.pnlList = New System.Windows.Forms.Panel
        Me.lstTrack = New System.Windows.Forms.ListView
        Me.lblTitleTrack = New System.Windows.Forms.Label
        Me.lblTrackItemCount = New System.Windows.Forms.Label
        Me.EditContextMenuTrack = New System.Windows.Forms.ContextMenu
        Me.ctmAppend = New System.Windows.Forms.MenuItem
        Me.ctmEdit = New System.Windows.Forms.MenuItem
        Me.ctmCopy = New System.Windows.Forms.MenuItem
        Me.ctmPaste = New System.Windows.Forms.MenuItem
        Me.ctmLine1 = New System.Windows.Forms.MenuItem
        Me.ctmRemove = New System.Windows.Forms.MenuItem
        Me.ctmLine2 = New System.Windows.Forms.MenuItem
        Me.ctmListColumnSetting = New System.Windows.Forms.MenuItem
        Me.pnlButton = New System.Windows.Forms.Panel
        Me.btnListColumnSetting_AcsD = New System.Windows.Forms.Button
        Me.btnDelete_Acs = New System.Windows.Forms.Button
        Me.btnAdd_AcsD = New System.Windows.Forms.Button
        Me.btnEdit_AcsD = New System.Windows.Forms.Button
        Me.ctlIconList = New DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.Setting.Authentication.UserControl.UCtlIconListAuth
        Me.pnlTitle.SuspendLayout()
        Me.pnlList.SuspendLayout()
        Me.pnlButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTitle
        '
        Me.pnlTitle.Controls.Add(Me.pnlList)
        Me.pnlTitle.Controls.Add(Me.lblTitleTrack)
        Me.pnlTitle.Controls.Add(Me.lblTrackItemCount)
        Me.pnlTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTitle.Location = New System.Drawing.Point(0, 0)
        Me.pnlTitle.Name = "pnlTitle"
        Me.pnlTitle.Size = New System.Drawing.Size(529, 429)
        Me.pnlTitle.TabIndex = 0
        '
        'pnlList
        '
        Me.pnlList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlList.Controls.Add(Me.lstTrack)
        Me.pnlList.Location = New System.Drawing.Point(0, 36)
        Me.pnlList.Name = "pnlList"
        Me.pnlList.Size = New System.Drawing.Size(368, 392)
        Me.pnlList.TabIndex = 2
        '
        'lstTrack
        '
        Me.lstTrack.AllowDrop = True
        Me.lstTrack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstTrack.HideSelection = False
        Me.lstTrack.Location = New System.Drawing.Point(0, 0)
        Me.lstTrack.Name = "lstTrack"
        Me.lstTrack.Size = New System.Drawing.Size(368, 392)
        Me.lstTrack.TabIndex = 0
        '
        'lblTitleTrack
        '
        Me.lblTitleTrack.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitleTrack.Location = New System.Drawing.Point(4, 6)
        Me.lblTitleTrack.Name = "lblTitleTrack"
        Me.lblTitleTrack.Size = New System.Drawing.Size(212, 24)
        Me.lblTitleTrack.TabIndex = 1
        Me.lblTitleTrack.Text = "部門(&T):"
        '
        'lblTrackItemCount
        '
        Me.lblTrackItemCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTrackItemCount.Location = New System.Drawing.Point(216, 8)
        Me.lblTrackItemCount.Name = "lblTrackItemCount"
        Me.lblTrackItemCount.Size = New System.Drawing.Size(152, 24)
        Me.lblTrackItemCount.TabIndex = 0
        Me.lblTrackItemCount.Tag = "29283"
        Me.lblTrackItemCount.Text = "件"
        Me.lblTrackItemCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EditContextMenuTrack
        '
        Me.EditContextMenuTrack.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctmAppend, Me.ctmEdit, Me.ctmCopy, Me.ctmPaste, Me.ctmLine1, Me.ctmRemove, Me.ctmLine2, Me.ctmListColumnSetting})
        '
        'ctmAppend
        '
        Me.ctmAppend.Index = 0
        Me.ctmAppend.Text = "Add"
        '
        'ctmEdit
        '
        Me.ctmEdit.Index = 1
        Me.ctmEdit.Text = "Edit"
        '
        'ctmCopy
        '
        Me.ctmCopy.Index = 2
        Me.ctmCopy.Text = "Copy"
        '
        'ctmPaste
        '
        Me.ctmPaste.Index = 3
        Me.ctmPaste.Text = "Paste"
        '
        'ctmLine1
        '
        Me.ctmLine1.Index = 4
        Me.ctmLine1.Text = "-"
        '
        'ctmRemove
        '
        Me.ctmRemove.Index = 5
        Me.ctmRemove.Text = "Delete"
        '
        'ctmLine2
        '
        Me.ctmLine2.Index = 6
        Me.ctmLine2.Text = "-"
        '
        'ctmListColumnSetting
        '
        Me.ctmListColumnSetting.Index = 7
        Me.ctmListColumnSetting.Text = "表示項目設定"
        '
        'pnlButton
        '
        Me.pnlButton.Controls.Add(Me.ctlIconList)
        Me.pnlButton.Controls.Add(Me.btnListColumnSetting_AcsD)
        Me.pnlButton.Controls.Add(Me.btnDelete_Acs)
        Me.pnlButton.Controls.Add(Me.btnAdd_AcsD)
        Me.pnlButton.Controls.Add(Me.btnEdit_AcsD)
        Me.pnlButton.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlButton.Location = New System.Drawing.Point(369, 0)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(160, 429)
        Me.pnlButton.TabIndex = 2
        '
        'btnListColumnSetting_AcsD
        '
        Me.btnListColumnSetting_AcsD.Image = CType(resources.GetObject("btnListColumnSetting_AcsD.Image"), System.Drawing.Image)
        Me.btnListColumnSetting_AcsD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnListColumnSetting_AcsD.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnListColumnSetting_AcsD.Location = New System.Drawing.Point(8, 148)
        Me.btnListColumnSetting_AcsD.Name = "btnListColumnSetting_AcsD"
        Me.btnListColumnSetting_AcsD.Size = New System.Drawing.Size(144, 29)
        Me.btnListColumnSetting_AcsD.TabIndex = 3
        Me.btnListColumnSetting_AcsD.Tag = "20665"
        Me.btnListColumnSetting_AcsD.Text = "表示項目設定"
        '
        'btnDelete_Acs
        '
        Me.btnDelete_Acs.Image = CType(resources.GetObject("btnDelete_Acs.Image"), System.Drawing.Image)
        Me.btnDelete_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete_Acs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDelete_Acs.Location = New System.Drawing.Point(8, 100)
        Me.btnDelete_Acs.Name = "btnDelete_Acs"
        Me.btnDelete_Acs.Size = New System.Drawing.Size(144, 29)
        Me.btnDelete_Acs.TabIndex = 2
        Me.btnDelete_Acs.Tag = "20665"
        Me.btnDelete_Acs.Text = "削除(&R)"
        '
        'btnAdd_AcsD
        '
        Me.btnAdd_AcsD.Image = CType(resources.GetObject("btnAdd_AcsD.Image"), System.Drawing.Image)
        Me.btnAdd_AcsD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd_AcsD.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAdd_AcsD.Location = New System.Drawing.Point(8, 36)
        Me.btnAdd_AcsD.Name = "btnAdd_AcsD"
        Me.btnAdd_AcsD.Size = New System.Drawing.Size(144, 29)
        Me.btnAdd_AcsD.TabIndex = 0
        Me.btnAdd_AcsD.Tag = "40499"
        Me.btnAdd_AcsD.Text = "追加(&P)"
        '
        'btnEdit_AcsD
        '
        Me.btnEdit_AcsD.Image = CType(resources.GetObject("btnEdit_AcsD.Image"), System.Drawing.Image)
        Me.btnEdit_AcsD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit_AcsD.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnEdit_AcsD.Location = New System.Drawing.Point(8, 68)
        Me.btnEdit_AcsD.Name = "btnEdit_AcsD"
        Me.btnEdit_AcsD.Size = New System.Drawing.Size(144, 29)
        Me.btnEdit_AcsD.TabIndex = 1
        Me.btnEdit_AcsD.Tag = "40502"
        Me.btnEdit_AcsD.Text = "編集(&E)"
        '
        'ctlIconList
        '
        Me.ctlIconList.Location = New System.Drawing.Point(68, 202)
        Me.ctlIconList.Name = "ctlIconList"
        Me.ctlIconList.Size = New System.Drawing.Size(24, 24)
        Me.ctlIconList.TabIndex = 4
        '
        'MfpTrackSetting
        '
        Me.Controls.Add(Me.pnlButton)
        Me.Controls.Add(Me.pnlTitle)
        Me.Name = "MfpTrackSetting"
        Me.Size = New System.Drawing.Size(529, 429)
        Me.pnlTitle.ResumeLayout(False)
        Me.pnlList.ResumeLayout(False)
        Me.pnlButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
