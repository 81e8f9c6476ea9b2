Namespace GUI.MdiChild.AddressSetting
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MfpProgramKeySetting
    Inherits AbstractMfpView

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblProgramItemCount As System.Windows.Forms.Label
    Friend WithEvents pnlButton As System.Windows.Forms.Panel
    Friend WithEvents lblFilter As System.Windows.Forms.Label
    Friend WithEvents pnlTitle As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents EditContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents ctmEdit As System.Windows.Forms.MenuItem
    Friend WithEvents ctmLine1 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmCopy As System.Windows.Forms.MenuItem
    Friend WithEvents ctmPaste As System.Windows.Forms.MenuItem
    Friend WithEvents ctmLine2 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmSearch As System.Windows.Forms.MenuItem
    Friend WithEvents clbSendModeFilter As System.Windows.Forms.CheckedListBox
    Friend WithEvents ctmDelete As System.Windows.Forms.MenuItem
    Friend WithEvents btnFind_AcsD As System.Windows.Forms.Button
    Friend WithEvents btnPaste_Acs As System.Windows.Forms.Button
    Friend WithEvents btnCopy_Acs As System.Windows.Forms.Button
    Friend WithEvents btnDelete_Acs As System.Windows.Forms.Button
    Friend WithEvents btnEdit_AcsD As System.Windows.Forms.Button
    Friend WithEvents pnlList As System.Windows.Forms.Panel
    Friend WithEvents lstProgramKey As System.Windows.Forms.ListView
    Friend WithEvents ctlIconList As DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Setting.Address.UserControl.UCtlIconListAddress

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MfpProgramKeySetting))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.EditContextMenu = New System.Windows.Forms.ContextMenu
        Me.ctmEdit = New System.Windows.Forms.MenuItem
        Me.ctmLine1 = New System.Windows.Forms.MenuItem
        Me.ctmDelete = New System.Windows.Forms.MenuItem
        Me.ctmCopy = New System.Windows.Forms.MenuItem
        Me.ctmPaste = New System.Windows.Forms.MenuItem
        Me.ctmLine2 = New System.Windows.Forms.MenuItem
        Me.ctmSearch = New System.Windows.Forms.MenuItem
        Me.pnlButton = New System.Windows.Forms.Panel
        Me.lblFilter = New System.Windows.Forms.Label
        Me.clbSendModeFilter = New System.Windows.Forms.CheckedListBox
        Me.btnFind_AcsD = New System.Windows.Forms.Button
        Me.btnPaste_Acs = New System.Windows.Forms.Button
        Me.btnCopy_Acs = New System.Windows.Forms.Button
        Me.btnDelete_Acs = New System.Windows.Forms.Button
        Me.btnEdit_AcsD = New System.Windows.Forms.Button
        Me.pnlTitle = New System.Windows.Forms.Panel
        Me.pnlList = New System.Windows.Forms.Panel
        Me.lstProgramKey = New System.Windows.Forms.ListView
        Me.lblProgramItemCount = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.ctlIconList = New DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Setting.Address.UserControl.UCtlIconListAddress
        Me.pnlButton.SuspendLayout()
        Me.pnlTitle.SuspendLayout()
        Me.pnlList.SuspendLayout()
        Me.SuspendLayout()
        '
        'EditContextMenu
        '
        Me.EditContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctmEdit, Me.ctmLine1, Me.ctmDelete, Me.ctmCopy, Me.ctmPaste, Me.ctmLine2, Me.ctmSearch})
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
        'ctmCopy
        '
        Me.ctmCopy.Index = 3
        Me.ctmCopy.Text = "コピー"
        '
        'ctmPaste
        '
        Me.ctmPaste.Index = 4
        Me.ctmPaste.Text = "貼り付け"
        '
        'ctmLine2
        '
        Me.ctmLine2.Index = 5
        Me.ctmLine2.Text = "-"
        '
        'ctmSearch
        '
        Me.ctmSearch.Index = 6
        Me.ctmSearch.Text = "検索"
        '
        'pnlButton
        '
        Me.pnlButton.Controls.Add(Me.ctlIconList)
        Me.pnlButton.Controls.Add(Me.lblFilter)
        Me.pnlButton.Controls.Add(Me.clbSendModeFilter)
        Me.pnlButton.Controls.Add(Me.btnFind_AcsD)
        Me.pnlButton.Controls.Add(Me.btnPaste_Acs)
        Me.pnlButton.Controls.Add(Me.btnCopy_Acs)
        Me.pnlButton.Controls.Add(Me.btnDelete_Acs)
        Me.pnlButton.Controls.Add(Me.btnEdit_AcsD)
        Me.pnlButton.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlButton.Location = New System.Drawing.Point(369, 0)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(160, 429)
        Me.pnlButton.TabIndex = 2
        '
        'lblFilter
        '
        Me.lblFilter.Location = New System.Drawing.Point(8, 232)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.Size = New System.Drawing.Size(143, 20)
        Me.lblFilter.TabIndex = 5
        Me.lblFilter.Text = "表示/非表示(&O):"
        Me.lblFilter.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'clbSendModeFilter
        '
        Me.clbSendModeFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.clbSendModeFilter.CheckOnClick = True
        Me.clbSendModeFilter.Location = New System.Drawing.Point(8, 256)
        Me.clbSendModeFilter.Name = "clbSendModeFilter"
        Me.clbSendModeFilter.Size = New System.Drawing.Size(144, 172)
        Me.clbSendModeFilter.TabIndex = 6
        '
        'btnFind_AcsD
        '
        Me.btnFind_AcsD.Image = CType(resources.GetObject("btnFind_AcsD.Image"), System.Drawing.Image)
        Me.btnFind_AcsD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFind_AcsD.Location = New System.Drawing.Point(8, 164)
        Me.btnFind_AcsD.Name = "btnFind_AcsD"
        Me.btnFind_AcsD.Size = New System.Drawing.Size(144, 29)
        Me.btnFind_AcsD.TabIndex = 4
        Me.btnFind_AcsD.Tag = "40503"
        Me.btnFind_AcsD.Text = "検索(&S)..."
        '
        'btnPaste_Acs
        '
        Me.btnPaste_Acs.Enabled = False
        Me.btnPaste_Acs.Image = CType(resources.GetObject("btnPaste_Acs.Image"), System.Drawing.Image)
        Me.btnPaste_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPaste_Acs.Location = New System.Drawing.Point(8, 132)
        Me.btnPaste_Acs.Name = "btnPaste_Acs"
        Me.btnPaste_Acs.Size = New System.Drawing.Size(144, 29)
        Me.btnPaste_Acs.TabIndex = 3
        Me.btnPaste_Acs.Tag = "20670"
        Me.btnPaste_Acs.Text = "貼り付け(&P)"
        '
        'btnCopy_Acs
        '
        Me.btnCopy_Acs.Enabled = False
        Me.btnCopy_Acs.Image = CType(resources.GetObject("btnCopy_Acs.Image"), System.Drawing.Image)
        Me.btnCopy_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCopy_Acs.Location = New System.Drawing.Point(8, 100)
        Me.btnCopy_Acs.Name = "btnCopy_Acs"
        Me.btnCopy_Acs.Size = New System.Drawing.Size(144, 29)
        Me.btnCopy_Acs.TabIndex = 2
        Me.btnCopy_Acs.Tag = "20669"
        Me.btnCopy_Acs.Text = "コピー(&C)"
        '
        'btnDelete_Acs
        '
        Me.btnDelete_Acs.Image = CType(resources.GetObject("btnDelete_Acs.Image"), System.Drawing.Image)
        Me.btnDelete_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete_Acs.Location = New System.Drawing.Point(8, 68)
        Me.btnDelete_Acs.Name = "btnDelete_Acs"
        Me.btnDelete_Acs.Size = New System.Drawing.Size(144, 29)
        Me.btnDelete_Acs.TabIndex = 1
        Me.btnDelete_Acs.Tag = "20665"
        Me.btnDelete_Acs.Text = "削除(&R)..."
        '
        'btnEdit_AcsD
        '
        Me.btnEdit_AcsD.Image = CType(resources.GetObject("btnEdit_AcsD.Image"), System.Drawing.Image)
        Me.btnEdit_AcsD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit_AcsD.Location = New System.Drawing.Point(8, 36)
        Me.btnEdit_AcsD.Name = "btnEdit_AcsD"
        Me.btnEdit_AcsD.Size = New System.Drawing.Size(144, 29)
        Me.btnEdit_AcsD.TabIndex = 0
        Me.btnEdit_AcsD.Tag = "20664"
        Me.btnEdit_AcsD.Text = "編集(&E)..."
        '
        'pnlTitle
        '
        Me.pnlTitle.Controls.Add(Me.pnlList)
        Me.pnlTitle.Controls.Add(Me.lblProgramItemCount)
        Me.pnlTitle.Controls.Add(Me.lblTitle)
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
        Me.pnlList.Controls.Add(Me.lstProgramKey)
        Me.pnlList.Location = New System.Drawing.Point(0, 36)
        Me.pnlList.Name = "pnlList"
        Me.pnlList.Size = New System.Drawing.Size(368, 392)
        Me.pnlList.TabIndex = 1
        '
        'lstProgramKey
        '
        Me.lstProgramKey.ContextMenu = Me.EditContextMenu
        Me.lstProgramKey.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstProgramKey.Location = New System.Drawing.Point(0, 0)
        Me.lstProgramKey.Name = "lstProgramKey"
        Me.lstProgramKey.Size = New System.Drawing.Size(368, 392)
        Me.lstProgramKey.TabIndex = 0
        '
        'lblProgramItemCount
        '
        Me.lblProgramItemCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProgramItemCount.Location = New System.Drawing.Point(216, 8)
        Me.lblProgramItemCount.Name = "lblProgramItemCount"
        Me.lblProgramItemCount.Size = New System.Drawing.Size(152, 24)
        Me.lblProgramItemCount.TabIndex = 2
        Me.lblProgramItemCount.Tag = "20683"
        Me.lblProgramItemCount.Text = "件"
        Me.lblProgramItemCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.Location = New System.Drawing.Point(4, 6)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(212, 24)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "プログラム短縮(&G):"
        '
        'ctlIconList
        '
        Me.ctlIconList.Location = New System.Drawing.Point(12, 8)
        Me.ctlIconList.Name = "ctlIconList"
        Me.ctlIconList.Size = New System.Drawing.Size(28, 20)
        Me.ctlIconList.TabIndex = 8
        '
        'MfpProgramKeySetting
        '
        Me.Controls.Add(Me.pnlButton)
        Me.Controls.Add(Me.pnlTitle)
        Me.Name = "MfpProgramKeySetting"
        Me.Size = New System.Drawing.Size(529, 429)
        Me.pnlButton.ResumeLayout(False)
        Me.pnlTitle.ResumeLayout(False)
        Me.pnlList.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
