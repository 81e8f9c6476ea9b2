Namespace GUI.CsvText
Partial Class FCsvTextItemSetting
    Inherits DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.GUI.Base.FDialog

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

    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lstColumns As System.Windows.Forms.ListView
    Friend WithEvents lstItems As System.Windows.Forms.ListView
    Friend WithEvents lblItems_Acs As System.Windows.Forms.Label
    Friend WithEvents lblColumns_Acs As System.Windows.Forms.Label
    Friend WithEvents btnBack_Acs As System.Windows.Forms.Button
    Friend WithEvents btnNext_Acs As System.Windows.Forms.Button
    Friend WithEvents btnSet_Acs As System.Windows.Forms.Button
    Friend WithEvents lstData As System.Windows.Forms.ListView
    Friend WithEvents pnlWizardBottom As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pnlItemSetting As System.Windows.Forms.Panel
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents btnReSet_Acs As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FCsvTextItemSetting))
        Me.pnlWizardBottom = New System.Windows.Forms.Panel
        Me.lnkHelp = New System.Windows.Forms.LinkLabel
        Me.btnBack_Acs = New System.Windows.Forms.Button
        Me.btnNext_Acs = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.pnlItemSetting = New System.Windows.Forms.Panel
        Me.lblItems_Acs = New System.Windows.Forms.Label
        Me.lblColumns_Acs = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.btnReSet_Acs = New System.Windows.Forms.Button
        Me.btnSet_Acs = New System.Windows.Forms.Button
        Me.lstColumns = New System.Windows.Forms.ListView
        Me.lstItems = New System.Windows.Forms.ListView
        Me.pnlData = New System.Windows.Forms.Panel
        Me.lstData = New System.Windows.Forms.ListView
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.pnlWizardBottom.SuspendLayout()
        Me.pnlItemSetting.SuspendLayout()
        Me.pnlData.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlWizardBottom
        '
        Me.pnlWizardBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlWizardBottom.Controls.Add(Me.lnkHelp)
        Me.pnlWizardBottom.Controls.Add(Me.btnBack_Acs)
        Me.pnlWizardBottom.Controls.Add(Me.btnNext_Acs)
        Me.pnlWizardBottom.Controls.Add(Me.btnCancel)
        Me.pnlWizardBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlWizardBottom.Location = New System.Drawing.Point(0, 360)
        Me.pnlWizardBottom.Name = "pnlWizardBottom"
        Me.pnlWizardBottom.Size = New System.Drawing.Size(594, 48)
        Me.pnlWizardBottom.TabIndex = 1
        '
        'lnkHelp
        '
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
        '
        'btnBack_Acs
        '
        Me.btnBack_Acs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack_Acs.Location = New System.Drawing.Point(244, 12)
        Me.btnBack_Acs.Name = "btnBack_Acs"
        Me.btnBack_Acs.Size = New System.Drawing.Size(108, 23)
        Me.btnBack_Acs.TabIndex = 2
        Me.btnBack_Acs.Tag = ""
        Me.btnBack_Acs.Text = "<戻る"
        Me.ToolTip1.SetToolTip(Me.btnBack_Acs, "ToolTip")
        '
        'btnNext_Acs
        '
        Me.btnNext_Acs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext_Acs.Location = New System.Drawing.Point(352, 12)
        Me.btnNext_Acs.Name = "btnNext_Acs"
        Me.btnNext_Acs.Size = New System.Drawing.Size(108, 23)
        Me.btnNext_Acs.TabIndex = 0
        Me.btnNext_Acs.Tag = ""
        Me.btnNext_Acs.Text = "次へ>"
        Me.ToolTip1.SetToolTip(Me.btnNext_Acs, "ToolTip")
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(476, 12)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Tag = ""
        Me.btnCancel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.btnCancel, "ToolTip")
        '
        'pnlItemSetting
        '
        Me.pnlItemSetting.Controls.Add(Me.lblItems_Acs)
        Me.pnlItemSetting.Controls.Add(Me.lblColumns_Acs)
        Me.pnlItemSetting.Controls.Add(Me.lblTitle)
        Me.pnlItemSetting.Controls.Add(Me.btnReSet_Acs)
        Me.pnlItemSetting.Controls.Add(Me.btnSet_Acs)
        Me.pnlItemSetting.Controls.Add(Me.lstColumns)
        Me.pnlItemSetting.Controls.Add(Me.lstItems)
        Me.pnlItemSetting.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlItemSetting.Location = New System.Drawing.Point(0, 0)
        Me.pnlItemSetting.Name = "pnlItemSetting"
        Me.pnlItemSetting.Size = New System.Drawing.Size(594, 176)
        Me.pnlItemSetting.TabIndex = 0
        '
        'lblItems_Acs
        '
        Me.lblItems_Acs.Location = New System.Drawing.Point(428, 50)
        Me.lblItems_Acs.Name = "lblItems_Acs"
        Me.lblItems_Acs.Size = New System.Drawing.Size(160, 16)
        Me.lblItems_Acs.TabIndex = 3
        Me.lblItems_Acs.Tag = ""
        Me.lblItems_Acs.Text = "インポート設定項目"
        '
        'lblColumns_Acs
        '
        Me.lblColumns_Acs.Location = New System.Drawing.Point(6, 50)
        Me.lblColumns_Acs.Name = "lblColumns_Acs"
        Me.lblColumns_Acs.Size = New System.Drawing.Size(266, 16)
        Me.lblColumns_Acs.TabIndex = 5
        Me.lblColumns_Acs.Tag = ""
        Me.lblColumns_Acs.Text = "インポート項目設定内容"
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(8, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(580, 36)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "レコード内の各項目を、インポート先項目に割り当てます。レコード内の項目を左から選択し、インポート先項目を右から選択して「設定」をクリックしてください。設定を解除する場合は、インポート先項目が既に割り当てられている項目をレコ" & _
        "ードから選択し、「設定を解除」ボタンをクリックしてください。"
        '
        'btnReSet_Acs
        '
        Me.btnReSet_Acs.Image = CType(resources.GetObject("btnReSet_Acs.Image"), System.Drawing.Image)
        Me.btnReSet_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReSet_Acs.Location = New System.Drawing.Point(277, 143)
        Me.btnReSet_Acs.Name = "btnReSet_Acs"
        Me.btnReSet_Acs.Size = New System.Drawing.Size(144, 29)
        Me.btnReSet_Acs.TabIndex = 2
        Me.btnReSet_Acs.Tag = ""
        Me.btnReSet_Acs.Text = "解除"
        Me.ToolTip1.SetToolTip(Me.btnReSet_Acs, "ToolTip")
        '
        'btnSet_Acs
        '
        Me.btnSet_Acs.Image = CType(resources.GetObject("btnSet_Acs.Image"), System.Drawing.Image)
        Me.btnSet_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSet_Acs.Location = New System.Drawing.Point(277, 68)
        Me.btnSet_Acs.Name = "btnSet_Acs"
        Me.btnSet_Acs.Size = New System.Drawing.Size(144, 29)
        Me.btnSet_Acs.TabIndex = 1
        Me.btnSet_Acs.Tag = ""
        Me.btnSet_Acs.Text = "<< 設定"
        Me.ToolTip1.SetToolTip(Me.btnSet_Acs, "ToolTip")
        '
        'lstColumns
        '
        Me.lstColumns.Location = New System.Drawing.Point(4, 66)
        Me.lstColumns.Name = "lstColumns"
        Me.lstColumns.Size = New System.Drawing.Size(268, 106)
        Me.lstColumns.TabIndex = 6
        '
        'lstItems
        '
        Me.lstItems.Location = New System.Drawing.Point(426, 66)
        Me.lstItems.Name = "lstItems"
        Me.lstItems.Size = New System.Drawing.Size(160, 106)
        Me.lstItems.TabIndex = 4
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.lstData)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData.Location = New System.Drawing.Point(0, 176)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(594, 184)
        Me.pnlData.TabIndex = 1
        '
        'lstData
        '
        Me.lstData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstData.Location = New System.Drawing.Point(0, 0)
        Me.lstData.Name = "lstData"
        Me.lstData.Size = New System.Drawing.Size(594, 184)
        Me.lstData.TabIndex = 0
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = ""
        '
        'FCsvTextItemSetting
        '
        Me.AcceptButton = Me.btnNext_Acs
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(594, 408)
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.pnlItemSetting)
        Me.Controls.Add(Me.pnlWizardBottom)
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/ABU2_fileImport.html#record")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "FCsvTextItemSetting"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "ファイルからの読込み　ウィザード　3/4"
        Me.pnlWizardBottom.ResumeLayout(False)
        Me.pnlItemSetting.ResumeLayout(False)
        Me.pnlData.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
