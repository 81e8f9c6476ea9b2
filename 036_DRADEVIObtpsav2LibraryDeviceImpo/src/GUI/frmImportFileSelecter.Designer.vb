Namespace GUI
Partial Class frmImportFileSelecter
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents btnBack_Acs As System.Windows.Forms.Button
    Friend WithEvents btnNext_Acs As System.Windows.Forms.Button
    Friend WithEvents pnlImportRow As System.Windows.Forms.Panel
    Friend WithEvents rdoFromStartRowCount_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoFromSelectRowCount_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lblFromSelectRowCount_No As System.Windows.Forms.Label
    Friend WithEvents lblFromStartRowCount_No As System.Windows.Forms.Label
    Friend WithEvents lblFromSelectRowCount As System.Windows.Forms.Label
    Friend WithEvents lblFromStartRowCount As System.Windows.Forms.Label
    Friend WithEvents pnlWizardBottom As System.Windows.Forms.Panel
    Friend WithEvents grpFromRowSetting As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.grpFromRowSetting = New System.Windows.Forms.GroupBox
        Me.lblFromSelectRowCount_No = New System.Windows.Forms.Label
        Me.lblFromSelectRowCount = New System.Windows.Forms.Label
        Me.lblFromStartRowCount_No = New System.Windows.Forms.Label
        Me.lblFromStartRowCount = New System.Windows.Forms.Label
        Me.rdoFromSelectRowCount_Acs = New System.Windows.Forms.RadioButton
        Me.rdoFromStartRowCount_Acs = New System.Windows.Forms.RadioButton
        Me.pnlWizardBottom = New System.Windows.Forms.Panel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lnkHelp = New System.Windows.Forms.LinkLabel
        Me.btnBack_Acs = New System.Windows.Forms.Button
        Me.btnNext_Acs = New System.Windows.Forms.Button
        Me.pnlImportRow = New System.Windows.Forms.Panel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.grpFromRowSetting.SuspendLayout()
        Me.pnlWizardBottom.SuspendLayout()
        Me.pnlImportRow.SuspendLayout()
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
        Me.grpFromRowSetting.Size = New System.Drawing.Size(576, 156)
        Me.grpFromRowSetting.TabIndex = 0
        Me.grpFromRowSetting.TabStop = False
        Me.grpFromRowSetting.Text = "取込み開始位置 （取込みデータを編集画面に登録する編集開始位置を指定してください。）"
        '
        'lblFromSelectRowCount_No
        '
        Me.lblFromSelectRowCount_No.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFromSelectRowCount_No.Location = New System.Drawing.Point(185, 114)
        Me.lblFromSelectRowCount_No.Name = "lblFromSelectRowCount_No"
        Me.lblFromSelectRowCount_No.Size = New System.Drawing.Size(48, 23)
        Me.lblFromSelectRowCount_No.TabIndex = 5
        Me.lblFromSelectRowCount_No.Tag = ""
        Me.lblFromSelectRowCount_No.Text = "0"
        Me.lblFromSelectRowCount_No.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFromSelectRowCount
        '
        Me.lblFromSelectRowCount.Location = New System.Drawing.Point(82, 118)
        Me.lblFromSelectRowCount.Name = "lblFromSelectRowCount"
        Me.lblFromSelectRowCount.Size = New System.Drawing.Size(98, 27)
        Me.lblFromSelectRowCount.TabIndex = 4
        Me.lblFromSelectRowCount.Text = "登録可能行数"
        '
        'lblFromStartRowCount_No
        '
        Me.lblFromStartRowCount_No.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFromStartRowCount_No.Location = New System.Drawing.Point(184, 49)
        Me.lblFromStartRowCount_No.Name = "lblFromStartRowCount_No"
        Me.lblFromStartRowCount_No.Size = New System.Drawing.Size(48, 23)
        Me.lblFromStartRowCount_No.TabIndex = 2
        Me.lblFromStartRowCount_No.Tag = ""
        Me.lblFromStartRowCount_No.Text = "0"
        Me.lblFromStartRowCount_No.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFromStartRowCount
        '
        Me.lblFromStartRowCount.Location = New System.Drawing.Point(82, 53)
        Me.lblFromStartRowCount.Name = "lblFromStartRowCount"
        Me.lblFromStartRowCount.Size = New System.Drawing.Size(98, 26)
        Me.lblFromStartRowCount.TabIndex = 1
        Me.lblFromStartRowCount.Text = "登録可能行数"
        '
        'rdoFromSelectRowCount_Acs
        '
        Me.rdoFromSelectRowCount_Acs.Location = New System.Drawing.Point(28, 82)
        Me.rdoFromSelectRowCount_Acs.Name = "rdoFromSelectRowCount_Acs"
        Me.rdoFromSelectRowCount_Acs.Size = New System.Drawing.Size(528, 28)
        Me.rdoFromSelectRowCount_Acs.TabIndex = 3
        Me.rdoFromSelectRowCount_Acs.Text = "選択行から （編集画面の選択行以降の未登録行から編集を行う。）"
        '
        'rdoFromStartRowCount_Acs
        '
        Me.rdoFromStartRowCount_Acs.Checked = True
        Me.rdoFromStartRowCount_Acs.Location = New System.Drawing.Point(28, 18)
        Me.rdoFromStartRowCount_Acs.Name = "rdoFromStartRowCount_Acs"
        Me.rdoFromStartRowCount_Acs.Size = New System.Drawing.Size(528, 28)
        Me.rdoFromStartRowCount_Acs.TabIndex = 0
        Me.rdoFromStartRowCount_Acs.TabStop = True
        Me.rdoFromStartRowCount_Acs.Text = "先頭行から （先頭行の未登録行から編集を行う。）"
        '
        'pnlWizardBottom
        '
        Me.pnlWizardBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlWizardBottom.Controls.Add(Me.btnCancel)
        Me.pnlWizardBottom.Controls.Add(Me.lnkHelp)
        Me.pnlWizardBottom.Controls.Add(Me.btnBack_Acs)
        Me.pnlWizardBottom.Controls.Add(Me.btnNext_Acs)
        Me.pnlWizardBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlWizardBottom.Location = New System.Drawing.Point(0, 358)
        Me.pnlWizardBottom.Name = "pnlWizardBottom"
        Me.pnlWizardBottom.Size = New System.Drawing.Size(592, 48)
        Me.pnlWizardBottom.TabIndex = 3
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(481, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 36)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.btnCancel, "操作を終了してメイン画面に戻ります。")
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
        Me.btnBack_Acs.Location = New System.Drawing.Point(240, 6)
        Me.btnBack_Acs.Name = "btnBack_Acs"
        Me.btnBack_Acs.Size = New System.Drawing.Size(108, 36)
        Me.btnBack_Acs.TabIndex = 2
        Me.btnBack_Acs.Tag = ""
        Me.btnBack_Acs.Text = "<戻る"
        Me.ToolTip1.SetToolTip(Me.btnBack_Acs, "前のウィザードに戻ります。")
        '
        'btnNext_Acs
        '
        Me.btnNext_Acs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext_Acs.Location = New System.Drawing.Point(351, 6)
        Me.btnNext_Acs.Name = "btnNext_Acs"
        Me.btnNext_Acs.Size = New System.Drawing.Size(108, 36)
        Me.btnNext_Acs.TabIndex = 0
        Me.btnNext_Acs.Tag = ""
        Me.btnNext_Acs.Text = "次へ>"
        Me.ToolTip1.SetToolTip(Me.btnNext_Acs, "次のウィザードに進みます。")
        '
        'pnlImportRow
        '
        Me.pnlImportRow.Controls.Add(Me.grpFromRowSetting)
        Me.pnlImportRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlImportRow.Location = New System.Drawing.Point(0, 0)
        Me.pnlImportRow.Name = "pnlImportRow"
        Me.pnlImportRow.Size = New System.Drawing.Size(592, 358)
        Me.pnlImportRow.TabIndex = 0
        '
        'frmImportFileSelecter
        '
        Me.AcceptButton = Me.btnNext_Acs
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(592, 406)
        Me.Controls.Add(Me.pnlImportRow)
        Me.Controls.Add(Me.pnlWizardBottom)
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/ABU2_deviceImport.html#read1")
        Me.Name = "frmImportFileSelecter"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ファイルからの読込み　ウィザード　1/4"
        Me.grpFromRowSetting.ResumeLayout(False)
        Me.pnlWizardBottom.ResumeLayout(False)
        Me.pnlImportRow.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
