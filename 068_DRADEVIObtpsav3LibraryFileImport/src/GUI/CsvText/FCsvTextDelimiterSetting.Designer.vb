Imports DRADEVIO.bt.psa.v3.Library.FileImportLibEmPPh10.Utility
Namespace GUI.CsvText
Partial Class FCsvTextDelimiterSetting
#Region " Windows フォーム デザイナで生成されたコード "

    'Form は、コンポーネント一覧に後処理を実行するために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cmbQuotationMark As System.Windows.Forms.ComboBox
    Friend WithEvents txtDelimiter As System.Windows.Forms.TextBox
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents updHeaderStartRow As System.Windows.Forms.NumericUpDown
    Friend WithEvents mnuHeadRow As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuHeadRow_Setting As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHeadRow_UnSetting As System.Windows.Forms.MenuItem
    Friend WithEvents chkOther_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkSpace_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkComma_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkSemicolon_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents chkTab_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents grpQuotationMark_Acs As System.Windows.Forms.GroupBox
    Friend WithEvents chkHeaderStartRow_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents btnBack_Acs As System.Windows.Forms.Button
    Friend WithEvents btnNext_Acs As System.Windows.Forms.Button
    Friend WithEvents lstData As System.Windows.Forms.ListView
    Friend WithEvents pnlWizardBottom As System.Windows.Forms.Panel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents grpDelimiterSetting As System.Windows.Forms.GroupBox
    Friend WithEvents pnlDelimiterSetting As System.Windows.Forms.Panel
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents pnlHeaderStartRow As System.Windows.Forms.Panel
    Friend WithEvents grpHeaderStartRow As System.Windows.Forms.GroupBox
    Friend WithEvents lblHeaderStartRow As System.Windows.Forms.Label
    Friend WithEvents lblOther As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.grpDelimiterSetting = New System.Windows.Forms.GroupBox()
        Me.lblOther = New System.Windows.Forms.Label()
        Me.txtDelimiter = New System.Windows.Forms.TextBox()
        Me.chkOther_Acs = New System.Windows.Forms.CheckBox()
        Me.chkSpace_Acs = New System.Windows.Forms.CheckBox()
        Me.chkComma_Acs = New System.Windows.Forms.CheckBox()
        Me.chkSemicolon_Acs = New System.Windows.Forms.CheckBox()
        Me.chkTab_Acs = New System.Windows.Forms.CheckBox()
        Me.lstData = New System.Windows.Forms.ListView()
        Me.pnlDelimiterSetting = New System.Windows.Forms.Panel()
        Me.grpQuotationMark_Acs = New System.Windows.Forms.GroupBox()
        Me.cmbQuotationMark = New System.Windows.Forms.ComboBox()
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.pnlWizardBottom = New System.Windows.Forms.Panel()
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.btnBack_Acs = New System.Windows.Forms.Button()
        Me.btnNext_Acs = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlHeaderStartRow = New System.Windows.Forms.Panel()
        Me.grpHeaderStartRow = New System.Windows.Forms.GroupBox()
        Me.updHeaderStartRow = New System.Windows.Forms.NumericUpDown()
        Me.lblHeaderStartRow = New System.Windows.Forms.Label()
        Me.chkHeaderStartRow_Acs = New System.Windows.Forms.CheckBox()
        Me.mnuHeadRow = New System.Windows.Forms.ContextMenu()
        Me.mnuHeadRow_Setting = New System.Windows.Forms.MenuItem()
        Me.mnuHeadRow_UnSetting = New System.Windows.Forms.MenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.grpDelimiterSetting.SuspendLayout()
        Me.pnlDelimiterSetting.SuspendLayout()
        Me.grpQuotationMark_Acs.SuspendLayout()
        Me.pnlData.SuspendLayout()
        Me.pnlWizardBottom.SuspendLayout()
        Me.pnlHeaderStartRow.SuspendLayout()
        Me.grpHeaderStartRow.SuspendLayout()
        CType(Me.updHeaderStartRow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpDelimiterSetting
        '
        Me.grpDelimiterSetting.Controls.Add(Me.lblOther)
        Me.grpDelimiterSetting.Controls.Add(Me.txtDelimiter)
        Me.grpDelimiterSetting.Controls.Add(Me.chkOther_Acs)
        Me.grpDelimiterSetting.Controls.Add(Me.chkSpace_Acs)
        Me.grpDelimiterSetting.Controls.Add(Me.chkComma_Acs)
        Me.grpDelimiterSetting.Controls.Add(Me.chkSemicolon_Acs)
        Me.grpDelimiterSetting.Controls.Add(Me.chkTab_Acs)
        Me.grpDelimiterSetting.Location = New System.Drawing.Point(8, 0)
        Me.grpDelimiterSetting.Name = "grpDelimiterSetting"
        Me.grpDelimiterSetting.Size = New System.Drawing.Size(438, 68)
        Me.grpDelimiterSetting.TabIndex = 0
        Me.grpDelimiterSetting.TabStop = False
        Me.grpDelimiterSetting.Text = "区切り文字"
        '
        'lblOther
        '
        Me.lblOther.Location = New System.Drawing.Point(286, 46)
        Me.lblOther.Name = "lblOther"
        Me.lblOther.Size = New System.Drawing.Size(150, 19)
        Me.lblOther.TabIndex = 6
        Me.lblOther.Text = "(1文字以内）"
        '
        'txtDelimiter
        '
        Me.txtDelimiter.Location = New System.Drawing.Point(253, 43)
        Me.txtDelimiter.MaxLength = 1
        Me.txtDelimiter.Name = "txtDelimiter"
        Me.txtDelimiter.Size = New System.Drawing.Size(28, 19)
        Me.txtDelimiter.TabIndex = 5
        Me.txtDelimiter.Tag = ""
        Me.ToolTip1.SetToolTip(Me.txtDelimiter, "ToolTip")
        '
        'chkOther_Acs
        '
        Me.chkOther_Acs.Location = New System.Drawing.Point(148, 43)
        Me.chkOther_Acs.Name = "chkOther_Acs"
        Me.chkOther_Acs.Size = New System.Drawing.Size(100, 20)
        Me.chkOther_Acs.TabIndex = 4
        Me.chkOther_Acs.Tag = ""
        Me.chkOther_Acs.Text = "その他"
        Me.ToolTip1.SetToolTip(Me.chkOther_Acs, "ToolTip")
        '
        'chkSpace_Acs
        '
        Me.chkSpace_Acs.Location = New System.Drawing.Point(8, 43)
        Me.chkSpace_Acs.Name = "chkSpace_Acs"
        Me.chkSpace_Acs.Size = New System.Drawing.Size(136, 20)
        Me.chkSpace_Acs.TabIndex = 3
        Me.chkSpace_Acs.Tag = ""
        Me.chkSpace_Acs.Text = "スペース"
        Me.ToolTip1.SetToolTip(Me.chkSpace_Acs, "ToolTip")
        '
        'chkComma_Acs
        '
        Me.chkComma_Acs.Location = New System.Drawing.Point(148, 17)
        Me.chkComma_Acs.Name = "chkComma_Acs"
        Me.chkComma_Acs.Size = New System.Drawing.Size(136, 20)
        Me.chkComma_Acs.TabIndex = 1
        Me.chkComma_Acs.Tag = ""
        Me.chkComma_Acs.Text = "カンマ"
        Me.ToolTip1.SetToolTip(Me.chkComma_Acs, "ToolTip")
        '
        'chkSemicolon_Acs
        '
        Me.chkSemicolon_Acs.Location = New System.Drawing.Point(289, 17)
        Me.chkSemicolon_Acs.Name = "chkSemicolon_Acs"
        Me.chkSemicolon_Acs.Size = New System.Drawing.Size(145, 20)
        Me.chkSemicolon_Acs.TabIndex = 2
        Me.chkSemicolon_Acs.Tag = ""
        Me.chkSemicolon_Acs.Text = "セミコロン"
        Me.ToolTip1.SetToolTip(Me.chkSemicolon_Acs, "ToolTip")
        '
        'chkTab_Acs
        '
        Me.chkTab_Acs.Location = New System.Drawing.Point(8, 18)
        Me.chkTab_Acs.Name = "chkTab_Acs"
        Me.chkTab_Acs.Size = New System.Drawing.Size(136, 20)
        Me.chkTab_Acs.TabIndex = 0
        Me.chkTab_Acs.Tag = ""
        Me.chkTab_Acs.Text = "タブ"
        Me.ToolTip1.SetToolTip(Me.chkTab_Acs, "ToolTip")
        '
        'lstData
        '
        Me.lstData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstData.Location = New System.Drawing.Point(0, 0)
        Me.lstData.Name = "lstData"
        Me.lstData.Size = New System.Drawing.Size(594, 224)
        Me.lstData.TabIndex = 0
        Me.lstData.UseCompatibleStateImageBehavior = False
        '
        'pnlDelimiterSetting
        '
        Me.pnlDelimiterSetting.Controls.Add(Me.grpQuotationMark_Acs)
        Me.pnlDelimiterSetting.Controls.Add(Me.grpDelimiterSetting)
        Me.pnlDelimiterSetting.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDelimiterSetting.Location = New System.Drawing.Point(0, 64)
        Me.pnlDelimiterSetting.Name = "pnlDelimiterSetting"
        Me.pnlDelimiterSetting.Size = New System.Drawing.Size(594, 72)
        Me.pnlDelimiterSetting.TabIndex = 1
        '
        'grpQuotationMark_Acs
        '
        Me.grpQuotationMark_Acs.Controls.Add(Me.cmbQuotationMark)
        Me.grpQuotationMark_Acs.Location = New System.Drawing.Point(450, 0)
        Me.grpQuotationMark_Acs.Name = "grpQuotationMark_Acs"
        Me.grpQuotationMark_Acs.Size = New System.Drawing.Size(138, 68)
        Me.grpQuotationMark_Acs.TabIndex = 1
        Me.grpQuotationMark_Acs.TabStop = False
        Me.grpQuotationMark_Acs.Text = "文字列の引用符"
        '
        'cmbQuotationMark
        '
        Me.cmbQuotationMark.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQuotationMark.Location = New System.Drawing.Point(6, 27)
        Me.cmbQuotationMark.Name = "cmbQuotationMark"
        Me.cmbQuotationMark.Size = New System.Drawing.Size(126, 20)
        Me.cmbQuotationMark.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbQuotationMark, "ToolTip")
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.lstData)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData.Location = New System.Drawing.Point(0, 136)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(594, 224)
        Me.pnlData.TabIndex = 2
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
        Me.pnlWizardBottom.TabIndex = 3
        '
        'lnkHelp
        '
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.HelpProvider1.SetHelpKeyword(Me.lnkHelp, "/data/ABU2_fileImport.html#record")
        Me.HelpProvider1.SetHelpNavigator(Me.lnkHelp, System.Windows.Forms.HelpNavigator.Topic)
        Me.lnkHelp.Location = New System.Drawing.Point(12, 16)
        Me.lnkHelp.Name = "lnkHelp"
        Me.HelpProvider1.SetShowHelp(Me.lnkHelp, True)
        Me.lnkHelp.Size = New System.Drawing.Size(88, 16)
        Me.lnkHelp.TabIndex = 3
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = ""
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
        'pnlHeaderStartRow
        '
        Me.pnlHeaderStartRow.Controls.Add(Me.grpHeaderStartRow)
        Me.pnlHeaderStartRow.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeaderStartRow.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeaderStartRow.Name = "pnlHeaderStartRow"
        Me.pnlHeaderStartRow.Size = New System.Drawing.Size(594, 64)
        Me.pnlHeaderStartRow.TabIndex = 0
        '
        'grpHeaderStartRow
        '
        Me.grpHeaderStartRow.Controls.Add(Me.updHeaderStartRow)
        Me.grpHeaderStartRow.Controls.Add(Me.lblHeaderStartRow)
        Me.grpHeaderStartRow.Controls.Add(Me.chkHeaderStartRow_Acs)
        Me.grpHeaderStartRow.Location = New System.Drawing.Point(8, 6)
        Me.grpHeaderStartRow.Name = "grpHeaderStartRow"
        Me.grpHeaderStartRow.Size = New System.Drawing.Size(580, 54)
        Me.grpHeaderStartRow.TabIndex = 0
        Me.grpHeaderStartRow.TabStop = False
        Me.grpHeaderStartRow.Text = "ヘッダー行位置設定 （ヘッダー行を設定した場合、その行以降が処理対象となります。）"
        '
        'updHeaderStartRow
        '
        Me.updHeaderStartRow.BackColor = System.Drawing.SystemColors.Window
        Me.updHeaderStartRow.Location = New System.Drawing.Point(276, 19)
        Me.updHeaderStartRow.Name = "updHeaderStartRow"
        Me.updHeaderStartRow.Size = New System.Drawing.Size(68, 19)
        Me.updHeaderStartRow.TabIndex = 1
        Me.updHeaderStartRow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.updHeaderStartRow, "ToolTip")
        '
        'lblHeaderStartRow
        '
        Me.lblHeaderStartRow.Location = New System.Drawing.Point(347, 22)
        Me.lblHeaderStartRow.Name = "lblHeaderStartRow"
        Me.lblHeaderStartRow.Size = New System.Drawing.Size(225, 16)
        Me.lblHeaderStartRow.TabIndex = 2
        Me.lblHeaderStartRow.Text = "行目"
        '
        'chkHeaderStartRow_Acs
        '
        Me.chkHeaderStartRow_Acs.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkHeaderStartRow_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkHeaderStartRow_Acs.Location = New System.Drawing.Point(9, 17)
        Me.chkHeaderStartRow_Acs.Name = "chkHeaderStartRow_Acs"
        Me.chkHeaderStartRow_Acs.Size = New System.Drawing.Size(265, 35)
        Me.chkHeaderStartRow_Acs.TabIndex = 0
        Me.chkHeaderStartRow_Acs.Text = "ヘッダー位置を設定する。"
        Me.chkHeaderStartRow_Acs.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ToolTip1.SetToolTip(Me.chkHeaderStartRow_Acs, "ToolTip")
        '
        'mnuHeadRow
        '
        Me.mnuHeadRow.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHeadRow_Setting, Me.mnuHeadRow_UnSetting})
        '
        'mnuHeadRow_Setting
        '
        Me.mnuHeadRow_Setting.Index = 0
        Me.mnuHeadRow_Setting.Text = "ヘッダー位置を設定する"
        '
        'mnuHeadRow_UnSetting
        '
        Me.mnuHeadRow_UnSetting.Index = 1
        Me.mnuHeadRow_UnSetting.Text = "ヘッダー位置を解除する"
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = ""
        '
        'FCsvTextDelimiterSetting
        '
        Me.AcceptButton = Me.btnNext_Acs
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(594, 408)
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.pnlDelimiterSetting)
        Me.Controls.Add(Me.pnlWizardBottom)
        Me.Controls.Add(Me.pnlHeaderStartRow)
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/ABU2_fileImport.html#record")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "FCsvTextDelimiterSetting"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "ファイルからの読込み　ウィザード　2/4"
        Me.grpDelimiterSetting.ResumeLayout(False)
        Me.grpDelimiterSetting.PerformLayout()
        Me.pnlDelimiterSetting.ResumeLayout(False)
        Me.grpQuotationMark_Acs.ResumeLayout(False)
        Me.pnlData.ResumeLayout(False)
        Me.pnlWizardBottom.ResumeLayout(False)
        Me.pnlHeaderStartRow.ResumeLayout(False)
        Me.grpHeaderStartRow.ResumeLayout(False)
        CType(Me.updHeaderStartRow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region


End Class
End Namespace
