Namespace GUI.MdiChild.AuthSetting
Partial Class MfpSimpleServerGroupInfo
    Inherits DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AbstractMfpView

#Region "Component Designer generated code"
    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnlButton As System.Windows.Forms.Panel
    Friend WithEvents pnlTitle As System.Windows.Forms.Panel
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents EditContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents ctmEdit As System.Windows.Forms.MenuItem
    Friend WithEvents ctmLine1 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmDelete As System.Windows.Forms.MenuItem
    Friend WithEvents btnEdit_Acs As System.Windows.Forms.Button
    Friend WithEvents btnDelete_Acs As System.Windows.Forms.Button
    Friend WithEvents pnlList As System.Windows.Forms.Panel
    Friend WithEvents lstTitle As System.Windows.Forms.ListView
    Friend WithEvents pnlEnableSetting As System.Windows.Forms.Panel
    Friend WithEvents ctlIconList As DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication.UserControl.UCtlIconListAuth

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MfpSimpleServerGroupInfo))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlButton = New System.Windows.Forms.Panel
        Me.ctlIconList = New DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication.UserControl.UCtlIconListAuth
        Me.btnDelete_Acs = New System.Windows.Forms.Button
        Me.btnEdit_Acs = New System.Windows.Forms.Button
        Me.EditContextMenu = New System.Windows.Forms.ContextMenu
        Me.ctmEdit = New System.Windows.Forms.MenuItem
        Me.ctmLine1 = New System.Windows.Forms.MenuItem
        Me.ctmDelete = New System.Windows.Forms.MenuItem
        Me.pnlTitle = New System.Windows.Forms.Panel
        Me.pnlList = New System.Windows.Forms.Panel
        Me.lstTitle = New System.Windows.Forms.ListView
        Me.pnlEnableSetting = New System.Windows.Forms.Panel
        Me.lblText = New System.Windows.Forms.Label
        Me.pnlButton.SuspendLayout()
        Me.pnlTitle.SuspendLayout()
        Me.pnlList.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlButton
        '
        Me.pnlButton.Controls.Add(Me.ctlIconList)
        Me.pnlButton.Controls.Add(Me.btnDelete_Acs)
        Me.pnlButton.Controls.Add(Me.btnEdit_Acs)
        Me.pnlButton.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlButton.Location = New System.Drawing.Point(369, 0)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(160, 429)
        Me.pnlButton.TabIndex = 1
        '
        'ctlIconList
        '
        Me.ctlIconList.Location = New System.Drawing.Point(67, 236)
        Me.ctlIconList.Name = "ctlIconList"
        Me.ctlIconList.Size = New System.Drawing.Size(24, 24)
        Me.ctlIconList.TabIndex = 3
        '
        'btnDelete_Acs
        '
        Me.btnDelete_Acs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete_Acs.Image = CType(resources.GetObject("btnDelete_Acs.Image"), System.Drawing.Image)
        Me.btnDelete_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete_Acs.Location = New System.Drawing.Point(8, 68)
        Me.btnDelete_Acs.Name = "btnDelete_Acs"
        Me.btnDelete_Acs.Size = New System.Drawing.Size(144, 29)
        Me.btnDelete_Acs.TabIndex = 4
        Me.btnDelete_Acs.Text = "消去"
        '
        'btnEdit_Acs
        '
        Me.btnEdit_Acs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit_Acs.Image = CType(resources.GetObject("btnEdit_AcsD.Image"), System.Drawing.Image)
        Me.btnEdit_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit_Acs.Location = New System.Drawing.Point(8, 36)
        Me.btnEdit_Acs.Name = "btnEdit_Acs"
        Me.btnEdit_Acs.Size = New System.Drawing.Size(144, 29)
        Me.btnEdit_Acs.TabIndex = 3
        Me.btnEdit_Acs.Text = "編集"
        '
        'EditContextMenu
        '
        Me.EditContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctmEdit, Me.ctmLine1, Me.ctmDelete})
        '
        'ctmEdit
        '
        Me.ctmEdit.Index = 0
        Me.ctmEdit.Text = "本文編集"
        '
        'ctmLine1
        '
        Me.ctmLine1.Index = 1
        Me.ctmLine1.Text = "-"
        '
        'ctmDelete
        '
        Me.ctmDelete.Index = 2
        Me.ctmDelete.Text = "本文消去"
        '
        'pnlTitle
        '
        Me.pnlTitle.Controls.Add(Me.pnlList)
        Me.pnlTitle.Controls.Add(Me.lblText)
        Me.pnlTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTitle.Location = New System.Drawing.Point(0, 0)
        Me.pnlTitle.Name = "pnlTitle"
        Me.pnlTitle.Size = New System.Drawing.Size(369, 429)
        Me.pnlTitle.TabIndex = 0
        '
        'pnlList
        '
        Me.pnlList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlList.Controls.Add(Me.lstTitle)
        Me.pnlList.Controls.Add(Me.pnlEnableSetting)
        Me.pnlList.Location = New System.Drawing.Point(0, 36)
        Me.pnlList.Name = "pnlList"
        Me.pnlList.Size = New System.Drawing.Size(369, 392)
        Me.pnlList.TabIndex = 1
        '
        'lstTitle
        '
        Me.lstTitle.ContextMenu = Me.EditContextMenu
        Me.lstTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstTitle.Location = New System.Drawing.Point(0, 0)
        Me.lstTitle.Name = "lstTitle"
        Me.lstTitle.Size = New System.Drawing.Size(369, 382)
        Me.lstTitle.TabIndex = 0
        Me.lstTitle.UseCompatibleStateImageBehavior = False
        '
        'pnlEnableSetting
        '
        Me.pnlEnableSetting.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlEnableSetting.Location = New System.Drawing.Point(0, 382)
        Me.pnlEnableSetting.Name = "pnlEnableSetting"
        Me.pnlEnableSetting.Size = New System.Drawing.Size(369, 10)
        Me.pnlEnableSetting.TabIndex = 1
        '
        'lblText
        '
        Me.lblText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblText.Location = New System.Drawing.Point(4, 6)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(200, 24)
        Me.lblText.TabIndex = 0
        Me.lblText.Text = "外部認証サーバ一覧:"
        '
        'MfpSimpleServerGroupInfo
        '
        Me.Controls.Add(Me.pnlTitle)
        Me.Controls.Add(Me.pnlButton)
        Me.Name = "MfpSimpleServerGroupInfo"
        Me.Size = New System.Drawing.Size(529, 429)
        Me.pnlButton.ResumeLayout(False)
        Me.pnlTitle.ResumeLayout(False)
        Me.pnlList.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
End Namespace
