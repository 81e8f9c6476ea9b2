Namespace GUI.Common
Partial Class FFileImportFileSelecter
    Inherits DRADEVIO.bt.psa.v2.Library.FileImportLibV23.GUI.Base.FDialog

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents grpSendMode As System.Windows.Forms.GroupBox
    Friend WithEvents btnFileSelect_AcsD As System.Windows.Forms.Button
    Friend WithEvents rdoIFax_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoFax_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoEmail_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents pnlImportRow As System.Windows.Forms.Panel
    Friend WithEvents pnlFileSelect As System.Windows.Forms.Panel
    Friend WithEvents pnlSendModeSelect As System.Windows.Forms.Panel
    Friend WithEvents rdoFromStartRowCount_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoFromSelectRowCount_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblFromSelectRowCount_No As System.Windows.Forms.Label
    Friend WithEvents lblFromStartRowCount_No As System.Windows.Forms.Label
    Friend WithEvents lblFile_No As System.Windows.Forms.Label
    Friend WithEvents lblFromSelectRowCount As System.Windows.Forms.Label
    Friend WithEvents lblFromStartRowCount As System.Windows.Forms.Label
    Friend WithEvents grpFromRowSetting As System.Windows.Forms.GroupBox
    Friend WithEvents grpSelectFile As System.Windows.Forms.GroupBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents btnBack_Acs As System.Windows.Forms.Button
    Friend WithEvents btnNext_Acs As System.Windows.Forms.Button
    Friend WithEvents pnlWizardBottom As System.Windows.Forms.Panel
    Friend WithEvents clbSendMode As System.Windows.Forms.CheckedListBox

    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.grpFromRowSetting = New System.Windows.Forms.GroupBox
        Me.lblFromSelectRowCount_No = New System.Windows.Forms.Label
        Me.lblFromSelectRowCount = New System.Windows.Forms.Label
        Me.lblFromStartRowCount_No = New System.Windows.Forms.Label
        Me.lblFromStartRowCount = New System.Windows.Forms.Label
        Me.rdoFromSelectRowCount_Acs = New System.Windows.Forms.RadioButton
        Me.rdoFromStartRowCount_Acs = New System.Windows.Forms.RadioButton
        Me.grpSelectFile = New System.Windows.Forms.GroupBox
        Me.lblFile_No = New System.Windows.Forms.Label
        Me.btnFileSelect_AcsD = New System.Windows.Forms.Button
        Me.grpSendMode = New System.Windows.Forms.GroupBox
        Me.rdoIFax_Acs = New System.Windows.Forms.RadioButton
        Me.rdoFax_Acs = New System.Windows.Forms.RadioButton
        Me.rdoEmail_Acs = New System.Windows.Forms.RadioButton
        Me.clbSendMode = New System.Windows.Forms.CheckedListBox
        Me.pnlImportRow = New System.Windows.Forms.Panel
        Me.pnlFileSelect = New System.Windows.Forms.Panel
        Me.pnlSendModeSelect = New System.Windows.Forms.Panel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnBack_Acs = New System.Windows.Forms.Button
        Me.btnNext_Acs = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.lnkHelp = New System.Windows.Forms.LinkLabel
        Me.pnlWizardBottom = New System.Windows.Forms.Panel
        Me.grpFromRowSetting.SuspendLayout()
        Me.grpSelectFile.SuspendLayout()
        Me.grpSendMode.SuspendLayout()
        Me.pnlImportRow.SuspendLayout()
        Me.pnlFileSelect.SuspendLayout()
        Me.pnlSendModeSelect.SuspendLayout()
        Me.pnlWizardBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpFromRowSetting
        '
        Me.grpFromRowSetting.Controls.Add(Me.lblFromSelectRowCount_No)
        Me.grpFromRowSetting.Controls.Add(Me.lblFromSelectRowCount)
        Me.grpFromRowSetting.Controls.Add(Me.lblFromStartRowCount_No)
        Me.grpFromRowSetting.Controls.Add(Me.lblFromStartRowCount)
        Me.grpFromRowSetting.Controls.Add(Me.rdoFromSelectRowCount_Acs)
        Me.grpFromRowSetting.Controls.Add(Me.rdoFromStartRowCount_Acs)
        Me.grpFromRowSetting.Location = New System.Drawing.Point(8, 8)
        Me.grpFromRowSetting.Name = "grpFromRowSetting"
        Me.grpFromRowSetting.Size = New System.Drawing.Size(576, 116)
        Me.grpFromRowSetting.TabIndex = 0
        Me.grpFromRowSetting.TabStop = False
        Me.grpFromRowSetting.Text = "取込み開始位置 （取込みデータを編集画面に登録する編集開始位置を指定してください。）"
        '
        'lblFromSelectRowCount_No
        '
        Me.lblFromSelectRowCount_No.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFromSelectRowCount_No.Location = New System.Drawing.Point(185, 84)
        Me.lblFromSelectRowCount_No.Name = "lblFromSelectRowCount_No"
        Me.lblFromSelectRowCount_No.Size = New System.Drawing.Size(48, 23)
        Me.lblFromSelectRowCount_No.TabIndex = 5
        Me.lblFromSelectRowCount_No.Tag = ""
        Me.lblFromSelectRowCount_No.Text = "0"
        Me.lblFromSelectRowCount_No.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFromSelectRowCount
        '
        Me.lblFromSelectRowCount.Location = New System.Drawing.Point(89, 88)
        Me.lblFromSelectRowCount.Name = "lblFromSelectRowCount"
        Me.lblFromSelectRowCount.Size = New System.Drawing.Size(92, 16)
        Me.lblFromSelectRowCount.TabIndex = 4
        Me.lblFromSelectRowCount.Text = "登録可能行数"
        '
        'lblFromStartRowCount_No
        '
        Me.lblFromStartRowCount_No.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFromStartRowCount_No.Location = New System.Drawing.Point(184, 41)
        Me.lblFromStartRowCount_No.Name = "lblFromStartRowCount_No"
        Me.lblFromStartRowCount_No.Size = New System.Drawing.Size(48, 23)
        Me.lblFromStartRowCount_No.TabIndex = 2
        Me.lblFromStartRowCount_No.Tag = ""
        Me.lblFromStartRowCount_No.Text = "0"
        Me.lblFromStartRowCount_No.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFromStartRowCount
        '
        Me.lblFromStartRowCount.Location = New System.Drawing.Point(88, 45)
        Me.lblFromStartRowCount.Name = "lblFromStartRowCount"
        Me.lblFromStartRowCount.Size = New System.Drawing.Size(92, 16)
        Me.lblFromStartRowCount.TabIndex = 1
        Me.lblFromStartRowCount.Text = "登録可能行数"
        '
        'rdoFromSelectRowCount_Acs
        '
        Me.rdoFromSelectRowCount_Acs.Location = New System.Drawing.Point(28, 67)
        Me.rdoFromSelectRowCount_Acs.Name = "rdoFromSelectRowCount_Acs"
        Me.rdoFromSelectRowCount_Acs.Size = New System.Drawing.Size(528, 16)
        Me.rdoFromSelectRowCount_Acs.TabIndex = 3
        Me.rdoFromSelectRowCount_Acs.Text = "選択行から （編集画面の選択行以降の未登録行から編集を行う。）"
        Me.ToolTip1.SetToolTip(Me.rdoFromSelectRowCount_Acs, "ToolTip")
        '
        'rdoFromStartRowCount_Acs
        '
        Me.rdoFromStartRowCount_Acs.Checked = True
        Me.rdoFromStartRowCount_Acs.Location = New System.Drawing.Point(28, 22)
        Me.rdoFromStartRowCount_Acs.Name = "rdoFromStartRowCount_Acs"
        Me.rdoFromStartRowCount_Acs.Size = New System.Drawing.Size(528, 16)
        Me.rdoFromStartRowCount_Acs.TabIndex = 0
        Me.rdoFromStartRowCount_Acs.TabStop = True
        Me.rdoFromStartRowCount_Acs.Text = "先頭行から （先頭行の未登録行から編集を行う。）"
        Me.ToolTip1.SetToolTip(Me.rdoFromStartRowCount_Acs, "ToolTip")
        '
        'grpSelectFile
        '
        Me.grpSelectFile.Controls.Add(Me.lblFile_No)
        Me.grpSelectFile.Controls.Add(Me.btnFileSelect_AcsD)
        Me.grpSelectFile.Location = New System.Drawing.Point(8, 4)
        Me.grpSelectFile.Name = "grpSelectFile"
        Me.grpSelectFile.Size = New System.Drawing.Size(576, 96)
        Me.grpSelectFile.TabIndex = 0
        Me.grpSelectFile.TabStop = False
        Me.grpSelectFile.Text = "取込み対象ファイル"
        '
        'lblFile_No
        '
        Me.lblFile_No.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFile_No.Location = New System.Drawing.Point(8, 20)
        Me.lblFile_No.Name = "lblFile_No"
        Me.lblFile_No.Size = New System.Drawing.Size(560, 68)
        Me.lblFile_No.TabIndex = 0
        Me.lblFile_No.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFileSelect_AcsD
        '
        Me.btnFileSelect_AcsD.Enabled = False
        Me.btnFileSelect_AcsD.Location = New System.Drawing.Point(417, 52)
        Me.btnFileSelect_AcsD.Name = "btnFileSelect_AcsD"
        Me.btnFileSelect_AcsD.Size = New System.Drawing.Size(144, 29)
        Me.btnFileSelect_AcsD.TabIndex = 1
        Me.btnFileSelect_AcsD.Text = "ファイル選択"
        Me.ToolTip1.SetToolTip(Me.btnFileSelect_AcsD, "ToolTip")
        '
        'grpSendMode
        '
        Me.grpSendMode.Controls.Add(Me.rdoIFax_Acs)
        Me.grpSendMode.Controls.Add(Me.rdoFax_Acs)
        Me.grpSendMode.Controls.Add(Me.rdoEmail_Acs)
        Me.grpSendMode.Controls.Add(Me.clbSendMode)
        Me.grpSendMode.Location = New System.Drawing.Point(8, 5)
        Me.grpSendMode.Name = "grpSendMode"
        Me.grpSendMode.Size = New System.Drawing.Size(576, 99)
        Me.grpSendMode.TabIndex = 0
        Me.grpSendMode.TabStop = False
        Me.grpSendMode.Text = "取込み宛先区分"
        '
        'rdoIFax_Acs
        '
        Me.rdoIFax_Acs.Location = New System.Drawing.Point(356, 26)
        Me.rdoIFax_Acs.Name = "rdoIFax_Acs"
        Me.rdoIFax_Acs.Size = New System.Drawing.Size(208, 16)
        Me.rdoIFax_Acs.TabIndex = 2
        Me.rdoIFax_Acs.Text = "ｲﾝﾀｰﾈｯﾄFAX"
        Me.ToolTip1.SetToolTip(Me.rdoIFax_Acs, "ToolTip")
        '
        'rdoFax_Acs
        '
        Me.rdoFax_Acs.Location = New System.Drawing.Point(188, 28)
        Me.rdoFax_Acs.Name = "rdoFax_Acs"
        Me.rdoFax_Acs.Size = New System.Drawing.Size(160, 16)
        Me.rdoFax_Acs.TabIndex = 1
        Me.rdoFax_Acs.Text = "ファクス"
        Me.ToolTip1.SetToolTip(Me.rdoFax_Acs, "ToolTip")
        '
        'rdoEmail_Acs
        '
        Me.rdoEmail_Acs.Checked = True
        Me.rdoEmail_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.rdoEmail_Acs.Location = New System.Drawing.Point(17, 28)
        Me.rdoEmail_Acs.Name = "rdoEmail_Acs"
        Me.rdoEmail_Acs.Size = New System.Drawing.Size(160, 16)
        Me.rdoEmail_Acs.TabIndex = 0
        Me.rdoEmail_Acs.TabStop = True
        Me.rdoEmail_Acs.Text = "E-Mail"
        Me.ToolTip1.SetToolTip(Me.rdoEmail_Acs, "ToolTip")
        '
        'clbSendMode
        '
        Me.clbSendMode.CheckOnClick = True
        Me.clbSendMode.HorizontalScrollbar = True
        Me.clbSendMode.Location = New System.Drawing.Point(8, 20)
        Me.clbSendMode.Name = "clbSendMode"
        Me.clbSendMode.Size = New System.Drawing.Size(564, 74)
        Me.clbSendMode.TabIndex = 8
        '
        'pnlImportRow
        '
        Me.pnlImportRow.Controls.Add(Me.grpFromRowSetting)
        Me.pnlImportRow.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlImportRow.Location = New System.Drawing.Point(0, 0)
        Me.pnlImportRow.Name = "pnlImportRow"
        Me.pnlImportRow.Size = New System.Drawing.Size(594, 132)
        Me.pnlImportRow.TabIndex = 0
        '
        'pnlFileSelect
        '
        Me.pnlFileSelect.Controls.Add(Me.grpSelectFile)
        Me.pnlFileSelect.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFileSelect.Location = New System.Drawing.Point(0, 132)
        Me.pnlFileSelect.Name = "pnlFileSelect"
        Me.pnlFileSelect.Size = New System.Drawing.Size(594, 104)
        Me.pnlFileSelect.TabIndex = 1
        '
        'pnlSendModeSelect
        '
        Me.pnlSendModeSelect.Controls.Add(Me.grpSendMode)
        Me.pnlSendModeSelect.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSendModeSelect.Location = New System.Drawing.Point(0, 236)
        Me.pnlSendModeSelect.Name = "pnlSendModeSelect"
        Me.pnlSendModeSelect.Size = New System.Drawing.Size(594, 116)
        Me.pnlSendModeSelect.TabIndex = 2
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(474, 12)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.btnCancel, "ToolTip")
        '
        'btnBack_Acs
        '
        Me.btnBack_Acs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack_Acs.Enabled = False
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
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = ""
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
        Me.lnkHelp.Tag = ""
        Me.lnkHelp.Text = "Help"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlWizardBottom
        '
        Me.pnlWizardBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlWizardBottom.Controls.Add(Me.btnCancel)
        Me.pnlWizardBottom.Controls.Add(Me.lnkHelp)
        Me.pnlWizardBottom.Controls.Add(Me.btnBack_Acs)
        Me.pnlWizardBottom.Controls.Add(Me.btnNext_Acs)
        Me.pnlWizardBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlWizardBottom.Location = New System.Drawing.Point(0, 360)
        Me.pnlWizardBottom.Name = "pnlWizardBottom"
        Me.pnlWizardBottom.Size = New System.Drawing.Size(594, 48)
        Me.pnlWizardBottom.TabIndex = 3
        '
        'FFileImportFileSelecter
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(594, 408)
        Me.Controls.Add(Me.pnlSendModeSelect)
        Me.Controls.Add(Me.pnlFileSelect)
        Me.Controls.Add(Me.pnlImportRow)
        Me.Controls.Add(Me.pnlWizardBottom)
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/ABU2_fileImport.html#addressImport")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "FFileImportFileSelecter"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "ファイルからの読込み　ウィザード　1/4"
        Me.grpFromRowSetting.ResumeLayout(False)
        Me.grpSelectFile.ResumeLayout(False)
        Me.grpSendMode.ResumeLayout(False)
        Me.pnlImportRow.ResumeLayout(False)
        Me.pnlFileSelect.ResumeLayout(False)
        Me.pnlSendModeSelect.ResumeLayout(False)
        Me.pnlWizardBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
