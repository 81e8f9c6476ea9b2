Namespace GUI.Common
Partial Class FLDAPImportSelectRecord
    Inherits DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.GUI.Base.FDialog

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnUnSelect_Acs As System.Windows.Forms.Button
    Friend WithEvents btnSelect_Acs As System.Windows.Forms.Button
    Friend WithEvents lblData_Acs As System.Windows.Forms.Label
    Friend WithEvents pnlWizardBottom As System.Windows.Forms.Panel
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents btnBack_Acs As System.Windows.Forms.Button
    Friend WithEvents btnImport_Acs As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblListCount As System.Windows.Forms.Label
    Friend WithEvents lblListCount_No As System.Windows.Forms.Label
    Friend WithEvents lblSelectCount As System.Windows.Forms.Label
    Friend WithEvents lblSelectCount_No As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lstData As System.Windows.Forms.ListView
    Friend WithEvents mnuSelect_UnSelect As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSelect As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuSelect_Select As System.Windows.Forms.MenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents grpAutoChange As System.Windows.Forms.GroupBox
    Friend WithEvents chkAutoChangeFaxCut_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoChangeEmailExtraction_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoChangeNameMaxLength_Acs As System.Windows.Forms.CheckBox

    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FLDAPImportSelectRecord))
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.btnUnSelect_Acs = New System.Windows.Forms.Button
Me.btnSelect_Acs = New System.Windows.Forms.Button
Me.btnBack_Acs = New System.Windows.Forms.Button
Me.btnImport_Acs = New System.Windows.Forms.Button
Me.btnCancel = New System.Windows.Forms.Button
Me.chkAutoChangeFaxCut_Acs = New System.Windows.Forms.CheckBox
Me.chkAutoChangeEmailExtraction_Acs = New System.Windows.Forms.CheckBox
Me.chkAutoChangeNameMaxLength_Acs = New System.Windows.Forms.CheckBox
Me.lblData_Acs = New System.Windows.Forms.Label
Me.pnlWizardBottom = New System.Windows.Forms.Panel
Me.lnkHelp = New System.Windows.Forms.LinkLabel
Me.lblListCount = New System.Windows.Forms.Label
Me.lblListCount_No = New System.Windows.Forms.Label
Me.lblSelectCount = New System.Windows.Forms.Label
Me.lblSelectCount_No = New System.Windows.Forms.Label
Me.lblTitle = New System.Windows.Forms.Label
Me.lstData = New System.Windows.Forms.ListView
Me.mnuSelect_UnSelect = New System.Windows.Forms.MenuItem
Me.mnuSelect = New System.Windows.Forms.ContextMenu
Me.mnuSelect_Select = New System.Windows.Forms.MenuItem
Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
Me.grpAutoChange = New System.Windows.Forms.GroupBox
Me.pnlWizardBottom.SuspendLayout()
Me.grpAutoChange.SuspendLayout()
Me.SuspendLayout()
Me.btnUnSelect_Acs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.btnUnSelect_Acs.Image = CType(resources.GetObject("btnUnSelect_Acs.Image"), System.Drawing.Image)
Me.btnUnSelect_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.btnUnSelect_Acs.Location = New System.Drawing.Point(446, 109)
Me.btnUnSelect_Acs.Name = "btnUnSelect_Acs"
Me.btnUnSelect_Acs.Size = New System.Drawing.Size(144, 29)
Me.btnUnSelect_Acs.TabIndex = 8
Me.btnUnSelect_Acs.Tag = ""
Me.btnUnSelect_Acs.Text = "解除"
Me.ToolTip1.SetToolTip(Me.btnUnSelect_Acs, "ToolTip")
Me.btnSelect_Acs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.btnSelect_Acs.Image = CType(resources.GetObject("btnSelect_Acs.Image"), System.Drawing.Image)
Me.btnSelect_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.btnSelect_Acs.Location = New System.Drawing.Point(446, 72)
Me.btnSelect_Acs.Name = "btnSelect_Acs"
Me.btnSelect_Acs.Size = New System.Drawing.Size(144, 29)
Me.btnSelect_Acs.TabIndex = 7
Me.btnSelect_Acs.Tag = ""
Me.btnSelect_Acs.Text = "選択"
Me.ToolTip1.SetToolTip(Me.btnSelect_Acs, "ToolTip")
Me.btnBack_Acs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.btnBack_Acs.Location = New System.Drawing.Point(240, 12)
Me.btnBack_Acs.Name = "btnBack_Acs"
Me.btnBack_Acs.Size = New System.Drawing.Size(108, 23)
Me.btnBack_Acs.TabIndex = 2
Me.btnBack_Acs.Tag = ""
Me.btnBack_Acs.Text = "<戻る"
Me.ToolTip1.SetToolTip(Me.btnBack_Acs, "ToolTip")
Me.btnImport_Acs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.btnImport_Acs.Location = New System.Drawing.Point(350, 12)
Me.btnImport_Acs.Name = "btnImport_Acs"
Me.btnImport_Acs.Size = New System.Drawing.Size(108, 23)
Me.btnImport_Acs.TabIndex = 0
Me.btnImport_Acs.Tag = ""
Me.btnImport_Acs.Text = "読込み"
Me.ToolTip1.SetToolTip(Me.btnImport_Acs, "ToolTip")
Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
Me.btnCancel.Location = New System.Drawing.Point(474, 12)
Me.btnCancel.Name = "btnCancel"
Me.btnCancel.Size = New System.Drawing.Size(108, 23)
Me.btnCancel.TabIndex = 1
Me.btnCancel.Tag = ""
Me.btnCancel.Text = "Cancel"
Me.ToolTip1.SetToolTip(Me.btnCancel, "ToolTip")
Me.chkAutoChangeFaxCut_Acs.Location = New System.Drawing.Point(6, 149)
Me.chkAutoChangeFaxCut_Acs.Name = "chkAutoChangeFaxCut_Acs"
Me.chkAutoChangeFaxCut_Acs.Size = New System.Drawing.Size(132, 52)
Me.chkAutoChangeFaxCut_Acs.TabIndex = 2
Me.chkAutoChangeFaxCut_Acs.Text = "Faxのアドレスからハイフンをカット"
Me.ToolTip1.SetToolTip(Me.chkAutoChangeFaxCut_Acs, "ToolTip")
Me.chkAutoChangeEmailExtraction_Acs.Location = New System.Drawing.Point(8, 92)
Me.chkAutoChangeEmailExtraction_Acs.Name = "chkAutoChangeEmailExtraction_Acs"
Me.chkAutoChangeEmailExtraction_Acs.Size = New System.Drawing.Size(132, 52)
Me.chkAutoChangeEmailExtraction_Acs.TabIndex = 1
Me.chkAutoChangeEmailExtraction_Acs.Text = "E-Mailの「""xxx""<アドレス>」形式からアドレスを抽出"
Me.ToolTip1.SetToolTip(Me.chkAutoChangeEmailExtraction_Acs, "ToolTip")
Me.chkAutoChangeNameMaxLength_Acs.Location = New System.Drawing.Point(8, 37)
Me.chkAutoChangeNameMaxLength_Acs.Name = "chkAutoChangeNameMaxLength_Acs"
Me.chkAutoChangeNameMaxLength_Acs.Size = New System.Drawing.Size(132, 52)
Me.chkAutoChangeNameMaxLength_Acs.TabIndex = 0
Me.chkAutoChangeNameMaxLength_Acs.Text = "宛先名の文字長オーバー部分をカット"
Me.ToolTip1.SetToolTip(Me.chkAutoChangeNameMaxLength_Acs, "ToolTip")
Me.lblData_Acs.Location = New System.Drawing.Point(4, 44)
Me.lblData_Acs.Name = "lblData_Acs"
Me.lblData_Acs.Size = New System.Drawing.Size(192, 20)
Me.lblData_Acs.TabIndex = 1
Me.lblData_Acs.Tag = ""
Me.lblData_Acs.Text = "取込みデータ一覧"
Me.lblData_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.pnlWizardBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.pnlWizardBottom.Controls.Add(Me.lnkHelp)
Me.pnlWizardBottom.Controls.Add(Me.btnBack_Acs)
Me.pnlWizardBottom.Controls.Add(Me.btnImport_Acs)
Me.pnlWizardBottom.Controls.Add(Me.btnCancel)
Me.pnlWizardBottom.Dock = System.Windows.Forms.DockStyle.Bottom
Me.pnlWizardBottom.Location = New System.Drawing.Point(0, 360)
Me.pnlWizardBottom.Name = "pnlWizardBottom"
Me.pnlWizardBottom.Size = New System.Drawing.Size(594, 48)
Me.pnlWizardBottom.TabIndex = 10
Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
Me.lnkHelp.Location = New System.Drawing.Point(12, 16)
Me.lnkHelp.Name = "lnkHelp"
Me.lnkHelp.Size = New System.Drawing.Size(88, 16)
Me.lnkHelp.TabIndex = 3
Me.lnkHelp.TabStop = True
Me.lnkHelp.Tag = "02611"
Me.lnkHelp.Text = "Help"
Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.lblListCount.Location = New System.Drawing.Point(460, 38)
Me.lblListCount.Name = "lblListCount"
Me.lblListCount.Size = New System.Drawing.Size(124, 28)
Me.lblListCount.TabIndex = 6
Me.lblListCount.Tag = ""
Me.lblListCount.Text = "件表示"
Me.lblListCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.lblListCount_No.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.lblListCount_No.Location = New System.Drawing.Point(408, 38)
Me.lblListCount_No.Name = "lblListCount_No"
Me.lblListCount_No.Size = New System.Drawing.Size(48, 23)
Me.lblListCount_No.TabIndex = 5
Me.lblListCount_No.Tag = ""
Me.lblListCount_No.Text = "0"
Me.lblListCount_No.TextAlign = System.Drawing.ContentAlignment.MiddleRight
Me.lblSelectCount.Location = New System.Drawing.Point(278, 38)
Me.lblSelectCount.Name = "lblSelectCount"
Me.lblSelectCount.Size = New System.Drawing.Size(124, 28)
Me.lblSelectCount.TabIndex = 4
Me.lblSelectCount.Tag = ""
Me.lblSelectCount.Text = "件選択"
Me.lblSelectCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.lblSelectCount_No.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.lblSelectCount_No.Location = New System.Drawing.Point(227, 38)
Me.lblSelectCount_No.Name = "lblSelectCount_No"
Me.lblSelectCount_No.Size = New System.Drawing.Size(48, 23)
Me.lblSelectCount_No.TabIndex = 3
Me.lblSelectCount_No.Tag = ""
Me.lblSelectCount_No.Text = "0"
Me.lblSelectCount_No.TextAlign = System.Drawing.ContentAlignment.MiddleRight
Me.lblTitle.Location = New System.Drawing.Point(4, 2)
Me.lblTitle.Name = "lblTitle"
Me.lblTitle.Size = New System.Drawing.Size(588, 32)
Me.lblTitle.TabIndex = 0
Me.lblTitle.Tag = ""
Me.lblTitle.Text = "取り込むデータをマウスで反転選択して、「選択」ボタンで選択して下さい。""読込み""ボタンでリストにインポートされます。"
Me.lstData.Location = New System.Drawing.Point(0, 67)
Me.lstData.Name = "lstData"
Me.lstData.Size = New System.Drawing.Size(440, 287)
Me.lstData.TabIndex = 2
Me.lstData.UseCompatibleStateImageBehavior = False
Me.mnuSelect_UnSelect.Index = 1
Me.mnuSelect_UnSelect.Text = "行の選択を解除する"
Me.mnuSelect.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSelect_Select, Me.mnuSelect_UnSelect})
Me.mnuSelect_Select.Index = 0
Me.mnuSelect_Select.Text = "行の選択を設定する"
Me.grpAutoChange.Controls.Add(Me.chkAutoChangeFaxCut_Acs)
Me.grpAutoChange.Controls.Add(Me.chkAutoChangeEmailExtraction_Acs)
Me.grpAutoChange.Controls.Add(Me.chkAutoChangeNameMaxLength_Acs)
Me.grpAutoChange.Location = New System.Drawing.Point(446, 144)
Me.grpAutoChange.Name = "grpAutoChange"
Me.grpAutoChange.Size = New System.Drawing.Size(144, 212)
Me.grpAutoChange.TabIndex = 9
Me.grpAutoChange.TabStop = False
Me.grpAutoChange.Text = "読込み自動変換"
Me.grpAutoChange.Visible = False
Me.AcceptButton = Me.btnImport_Acs
Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
Me.CancelButton = Me.btnCancel
Me.ClientSize = New System.Drawing.Size(594, 408)
Me.Controls.Add(Me.grpAutoChange)
Me.Controls.Add(Me.pnlWizardBottom)
Me.Controls.Add(Me.lblListCount)
Me.Controls.Add(Me.lblListCount_No)
Me.Controls.Add(Me.lblSelectCount)
Me.Controls.Add(Me.lblSelectCount_No)
Me.Controls.Add(Me.lblTitle)
Me.Controls.Add(Me.lstData)
Me.Controls.Add(Me.btnUnSelect_Acs)
Me.Controls.Add(Me.btnSelect_Acs)
Me.Controls.Add(Me.lblData_Acs)
Me.HelpProvider1.SetHelpKeyword(Me, "/data/ABU2_ldapImport.html#select")
Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
Me.KeyPreview = True
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "FLDAPImportSelectRecord"
Me.HelpProvider1.SetShowHelp(Me, True)
Me.ShowInTaskbar = False
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
Me.Text = "LDAPディレクトリからの検索　ウィザード　3/3"
Me.pnlWizardBottom.ResumeLayout(False)
Me.grpAutoChange.ResumeLayout(False)
Me.ResumeLayout(False)

End Sub
End Class
End Namespace
