Namespace GUI.MdiChild.AuthSetting
Partial Class MfpServerSetting
    Inherits DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.MdiChild.AbstractMfpView

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnlButton As System.Windows.Forms.Panel
    Friend WithEvents pnlTitle As System.Windows.Forms.Panel
    Friend WithEvents lblTextDefault As System.Windows.Forms.Label
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents EditContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents ctmEdit As System.Windows.Forms.MenuItem
    Friend WithEvents ctmLine1 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmDelete As System.Windows.Forms.MenuItem
    Friend WithEvents ctmLine2 As System.Windows.Forms.MenuItem
    Friend WithEvents ctmDefaultSetting As System.Windows.Forms.MenuItem
    Friend WithEvents btnEdit_AcsD As System.Windows.Forms.Button
    Friend WithEvents btnDelete_Acs As System.Windows.Forms.Button
    Friend WithEvents btnDefaultSetting_Acs As System.Windows.Forms.Button
    Friend WithEvents pnlList As System.Windows.Forms.Panel
    Friend WithEvents lstTitle As System.Windows.Forms.ListView
    Friend WithEvents pnlEnableSetting As System.Windows.Forms.Panel
    Friend WithEvents grpEnableSetting As System.Windows.Forms.GroupBox
    Friend WithEvents clbFunctionPermission As DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Authentication.UserControl.UCtlCheckList
    Friend WithEvents lblAddressManualInput As System.Windows.Forms.Label
    Friend WithEvents cmbAddressManualInput As System.Windows.Forms.ComboBox
    Friend WithEvents ctlIconList As DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Authentication.UserControl.UCtlIconListAuth

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MfpServerSetting))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlButton = New System.Windows.Forms.Panel
        Me.ctlIconList = New DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Authentication.UserControl.UCtlIconListAuth
        Me.btnDefaultSetting_Acs = New System.Windows.Forms.Button
        Me.btnDelete_Acs = New System.Windows.Forms.Button
        Me.btnEdit_AcsD = New System.Windows.Forms.Button
        Me.EditContextMenu = New System.Windows.Forms.ContextMenu
        Me.ctmEdit = New System.Windows.Forms.MenuItem
        Me.ctmLine1 = New System.Windows.Forms.MenuItem
        Me.ctmDelete = New System.Windows.Forms.MenuItem
        Me.ctmLine2 = New System.Windows.Forms.MenuItem
        Me.ctmDefaultSetting = New System.Windows.Forms.MenuItem
        Me.pnlTitle = New System.Windows.Forms.Panel
        Me.pnlList = New System.Windows.Forms.Panel
        Me.lstTitle = New System.Windows.Forms.ListView
        Me.pnlEnableSetting = New System.Windows.Forms.Panel
        Me.grpEnableSetting = New System.Windows.Forms.GroupBox
        Me.lblAddressManualInput = New System.Windows.Forms.Label
        Me.cmbAddressManualInput = New System.Windows.Forms.ComboBox
        Me.clbFunctionPermission = New DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.Setting.Authentication.UserControl.UCtlCheckList
        Me.lblTextDefault = New System.Windows.Forms.Label
        Me.lblText = New System.Windows.Forms.Label
        Me.pnlButton.SuspendLayout()
        Me.pnlTitle.SuspendLayout()
        Me.pnlList.SuspendLayout()
        Me.pnlEnableSetting.SuspendLayout()
        Me.grpEnableSetting.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlButton
        '
        Me.pnlButton.Controls.Add(Me.ctlIconList)
        Me.pnlButton.Controls.Add(Me.btnDefaultSetting_Acs)
        Me.pnlButton.Controls.Add(Me.btnDelete_Acs)
        Me.pnlButton.Controls.Add(Me.btnEdit_AcsD)
        Me.pnlButton.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlButton.Location = New System.Drawing.Point(369, 0)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(160, 429)
        Me.pnlButton.TabIndex = 1
        '
        'ctlIconList
        '
        Me.ctlIconList.Location = New System.Drawing.Point(44, 216)
        Me.ctlIconList.Name = "ctlIconList"
        Me.ctlIconList.Size = New System.Drawing.Size(24, 24)
        Me.ctlIconList.TabIndex = 3
        '
        'btnDefaultSetting_Acs
        '
        Me.btnDefaultSetting_Acs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDefaultSetting_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDefaultSetting_Acs.Location = New System.Drawing.Point(8, 136)
        Me.btnDefaultSetting_Acs.Name = "btnDefaultSetting_Acs"
        Me.btnDefaultSetting_Acs.Size = New System.Drawing.Size(144, 40)
        Me.btnDefaultSetting_Acs.TabIndex = 2
        Me.btnDefaultSetting_Acs.Text = "既定に設定"
        '
        'btnDelete_Acs
        '
        Me.btnDelete_Acs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete_Acs.Image = CType(resources.GetObject("btnDelete_Acs.Image"), System.Drawing.Image)
        Me.btnDelete_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete_Acs.Location = New System.Drawing.Point(8, 68)
        Me.btnDelete_Acs.Name = "btnDelete_Acs"
        Me.btnDelete_Acs.Size = New System.Drawing.Size(144, 29)
        Me.btnDelete_Acs.TabIndex = 1
        Me.btnDelete_Acs.Text = "消去"
        '
        'btnEdit_AcsD
        '
        Me.btnEdit_AcsD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit_AcsD.Image = CType(resources.GetObject("btnEdit_AcsD.Image"), System.Drawing.Image)
        Me.btnEdit_AcsD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit_AcsD.Location = New System.Drawing.Point(8, 36)
        Me.btnEdit_AcsD.Name = "btnEdit_AcsD"
        Me.btnEdit_AcsD.Size = New System.Drawing.Size(144, 29)
        Me.btnEdit_AcsD.TabIndex = 0
        Me.btnEdit_AcsD.Text = "編集"
        '
        'EditContextMenu
        '
        Me.EditContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctmEdit, Me.ctmLine1, Me.ctmDelete, Me.ctmLine2, Me.ctmDefaultSetting})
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
        'pnlTitle
        '
        Me.pnlTitle.Controls.Add(Me.pnlList)
        Me.pnlTitle.Controls.Add(Me.lblTextDefault)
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
        Me.lstTitle.Size = New System.Drawing.Size(369, 250)
        Me.lstTitle.TabIndex = 0
        Me.lstTitle.UseCompatibleStateImageBehavior = False
        '
        'pnlEnableSetting
        '
        Me.pnlEnableSetting.Controls.Add(Me.grpEnableSetting)
        Me.pnlEnableSetting.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlEnableSetting.Location = New System.Drawing.Point(0, 250)
        Me.pnlEnableSetting.Name = "pnlEnableSetting"
        Me.pnlEnableSetting.Size = New System.Drawing.Size(369, 142)
        Me.pnlEnableSetting.TabIndex = 1
        '
        'grpEnableSetting
        '
        Me.grpEnableSetting.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpEnableSetting.Controls.Add(Me.lblAddressManualInput)
        Me.grpEnableSetting.Controls.Add(Me.cmbAddressManualInput)
        Me.grpEnableSetting.Controls.Add(Me.clbFunctionPermission)
        Me.grpEnableSetting.Location = New System.Drawing.Point(6, 6)
        Me.grpEnableSetting.Name = "grpEnableSetting"
        Me.grpEnableSetting.Size = New System.Drawing.Size(360, 133)
        Me.grpEnableSetting.TabIndex = 0
        Me.grpEnableSetting.TabStop = False
        Me.grpEnableSetting.Text = "外部ユーザ使用許可設定"
        '
        'lblAddressManualInput
        '
        Me.lblAddressManualInput.Location = New System.Drawing.Point(6, 99)
        Me.lblAddressManualInput.Name = "lblAddressManualInput"
        Me.lblAddressManualInput.Size = New System.Drawing.Size(234, 26)
        Me.lblAddressManualInput.TabIndex = 1
        Me.lblAddressManualInput.Text = "手動宛先入力許可："
        '
        'cmbAddressManualInput
        '
        Me.cmbAddressManualInput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAddressManualInput.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAddressManualInput.DropDownWidth = 180
        Me.cmbAddressManualInput.FormattingEnabled = True
        Me.cmbAddressManualInput.Location = New System.Drawing.Point(246, 96)
        Me.cmbAddressManualInput.Name = "cmbAddressManualInput"
        Me.cmbAddressManualInput.Size = New System.Drawing.Size(105, 20)
        Me.cmbAddressManualInput.TabIndex = 2
        '
        'clbFunctionPermission
        '
        Me.clbFunctionPermission.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.clbFunctionPermission.Location = New System.Drawing.Point(8, 20)
        Me.clbFunctionPermission.Name = "clbFunctionPermission"
        Me.clbFunctionPermission.Size = New System.Drawing.Size(343, 75)
        Me.clbFunctionPermission.TabIndex = 0
        '
        'lblTextDefault
        '
        Me.lblTextDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTextDefault.Location = New System.Drawing.Point(208, 8)
        Me.lblTextDefault.Name = "lblTextDefault"
        Me.lblTextDefault.Size = New System.Drawing.Size(164, 24)
        Me.lblTextDefault.TabIndex = 1
        Me.lblTextDefault.Text = "*:デフォルト"
        Me.lblTextDefault.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'MfpServerSetting
        '
        Me.Controls.Add(Me.pnlTitle)
        Me.Controls.Add(Me.pnlButton)
        Me.Name = "MfpServerSetting"
        Me.Size = New System.Drawing.Size(529, 429)
        Me.pnlButton.ResumeLayout(False)
        Me.pnlTitle.ResumeLayout(False)
        Me.pnlList.ResumeLayout(False)
        Me.pnlEnableSetting.ResumeLayout(False)
        Me.grpEnableSetting.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
