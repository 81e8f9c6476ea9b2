Namespace GUI
    Partial Class ParseSettingPanel
        Inherits System.Windows.Forms.UserControl

        'ユーザー コントロールは Dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        'Windows フォーム デザイナーで必要です。
        Private components As System.ComponentModel.IContainer

        'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
        'Windows フォーム デザイナーを使用して変更できます。  
        'コード エディターを使って変更しないでください。
        Friend WithEvents lstData As System.Windows.Forms.ListView
        Friend WithEvents pnlDelimiterSetting As System.Windows.Forms.Panel
        Friend WithEvents grpQuotationMark_Acs As System.Windows.Forms.GroupBox
        Friend WithEvents cmbQuotationMark As System.Windows.Forms.ComboBox
        Friend WithEvents grpDelimiterSetting As System.Windows.Forms.GroupBox
        Friend WithEvents lblOther As System.Windows.Forms.Label
        Friend WithEvents txtDelimiter As System.Windows.Forms.TextBox
        Friend WithEvents chkOther_Acs As System.Windows.Forms.CheckBox
        Friend WithEvents chkSpace_Acs As System.Windows.Forms.CheckBox
        Friend WithEvents chkComma_Acs As System.Windows.Forms.CheckBox
        Friend WithEvents chkSemicolon_Acs As System.Windows.Forms.CheckBox
        Friend WithEvents chkTab_Acs As System.Windows.Forms.CheckBox
        Friend WithEvents pnlHeaderStartRow As System.Windows.Forms.Panel
        Friend WithEvents grpHeaderStartRow As System.Windows.Forms.GroupBox
        Friend WithEvents updHeaderStartRow As System.Windows.Forms.NumericUpDown
        Friend WithEvents lblHeaderStartRow As System.Windows.Forms.Label
        Friend WithEvents chkHeaderStartRow_Acs As System.Windows.Forms.CheckBox
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.cmbQuotationMark = New System.Windows.Forms.ComboBox
            Me.txtDelimiter = New System.Windows.Forms.TextBox
            Me.chkOther_Acs = New System.Windows.Forms.CheckBox
            Me.chkSpace_Acs = New System.Windows.Forms.CheckBox
            Me.chkComma_Acs = New System.Windows.Forms.CheckBox
            Me.chkSemicolon_Acs = New System.Windows.Forms.CheckBox
            Me.chkTab_Acs = New System.Windows.Forms.CheckBox
            Me.updHeaderStartRow = New System.Windows.Forms.NumericUpDown
            Me.chkHeaderStartRow_Acs = New System.Windows.Forms.CheckBox
            Me.lstData = New System.Windows.Forms.ListView
            Me.pnlDelimiterSetting = New System.Windows.Forms.Panel
            Me.grpQuotationMark_Acs = New System.Windows.Forms.GroupBox
            Me.grpDelimiterSetting = New System.Windows.Forms.GroupBox
            Me.lblOther = New System.Windows.Forms.Label
            Me.pnlHeaderStartRow = New System.Windows.Forms.Panel
            Me.grpHeaderStartRow = New System.Windows.Forms.GroupBox
            Me.lblHeaderStartRow = New System.Windows.Forms.Label
            CType(Me.updHeaderStartRow, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.pnlDelimiterSetting.SuspendLayout()
            Me.grpQuotationMark_Acs.SuspendLayout()
            Me.grpDelimiterSetting.SuspendLayout()
            Me.pnlHeaderStartRow.SuspendLayout()
            Me.grpHeaderStartRow.SuspendLayout()
            Me.SuspendLayout()
            '
            'cmbQuotationMark
            '
            Me.cmbQuotationMark.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cmbQuotationMark.Location = New System.Drawing.Point(6, 27)
            Me.cmbQuotationMark.Name = "cmbQuotationMark"
            Me.cmbQuotationMark.Size = New System.Drawing.Size(126, 20)
            Me.cmbQuotationMark.TabIndex = 0
            '
            'txtDelimiter
            '
            Me.txtDelimiter.Location = New System.Drawing.Point(253, 43)
            Me.txtDelimiter.MaxLength = 1
            Me.txtDelimiter.Name = "txtDelimiter"
            Me.txtDelimiter.Size = New System.Drawing.Size(28, 19)
            Me.txtDelimiter.TabIndex = 5
            Me.txtDelimiter.Tag = ""
            '
            'chkOther_Acs
            '
            Me.chkOther_Acs.Location = New System.Drawing.Point(148, 43)
            Me.chkOther_Acs.Name = "chkOther_Acs"
            Me.chkOther_Acs.Size = New System.Drawing.Size(100, 20)
            Me.chkOther_Acs.TabIndex = 4
            Me.chkOther_Acs.Tag = ""
            Me.chkOther_Acs.Text = "その他"
            '
            'chkSpace_Acs
            '
            Me.chkSpace_Acs.Location = New System.Drawing.Point(8, 43)
            Me.chkSpace_Acs.Name = "chkSpace_Acs"
            Me.chkSpace_Acs.Size = New System.Drawing.Size(136, 20)
            Me.chkSpace_Acs.TabIndex = 3
            Me.chkSpace_Acs.Tag = ""
            Me.chkSpace_Acs.Text = "スペース"
            '
            'chkComma_Acs
            '
            Me.chkComma_Acs.Location = New System.Drawing.Point(148, 17)
            Me.chkComma_Acs.Name = "chkComma_Acs"
            Me.chkComma_Acs.Size = New System.Drawing.Size(136, 20)
            Me.chkComma_Acs.TabIndex = 1
            Me.chkComma_Acs.Tag = ","
            Me.chkComma_Acs.Text = "カンマ"
            '
            'chkSemicolon_Acs
            '
            Me.chkSemicolon_Acs.Location = New System.Drawing.Point(289, 17)
            Me.chkSemicolon_Acs.Name = "chkSemicolon_Acs"
            Me.chkSemicolon_Acs.Size = New System.Drawing.Size(145, 20)
            Me.chkSemicolon_Acs.TabIndex = 2
            Me.chkSemicolon_Acs.Tag = ";"
            Me.chkSemicolon_Acs.Text = "セミコロン"
            '
            'chkTab_Acs
            '
            Me.chkTab_Acs.Location = New System.Drawing.Point(8, 18)
            Me.chkTab_Acs.Name = "chkTab_Acs"
            Me.chkTab_Acs.Size = New System.Drawing.Size(136, 20)
            Me.chkTab_Acs.TabIndex = 0
            Me.chkTab_Acs.Tag = ""
            Me.chkTab_Acs.Text = "タブ"
            '
            'updHeaderStartRow
            '
            Me.updHeaderStartRow.BackColor = System.Drawing.SystemColors.Window
            Me.updHeaderStartRow.Location = New System.Drawing.Point(276, 19)
            Me.updHeaderStartRow.Name = "updHeaderStartRow"
            Me.updHeaderStartRow.Size = New System.Drawing.Size(68, 19)
            Me.updHeaderStartRow.TabIndex = 1
            Me.updHeaderStartRow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
            '
            'lstData
            '
            Me.lstData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                        Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.lstData.Location = New System.Drawing.Point(8, 138)
            Me.lstData.Name = "lstData"
            Me.lstData.Size = New System.Drawing.Size(578, 224)
            Me.lstData.TabIndex = 2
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
            Me.grpHeaderStartRow.Text = "ヘッダー行位置設定"
            '
            'lblHeaderStartRow
            '
            Me.lblHeaderStartRow.Location = New System.Drawing.Point(347, 22)
            Me.lblHeaderStartRow.Name = "lblHeaderStartRow"
            Me.lblHeaderStartRow.Size = New System.Drawing.Size(225, 16)
            Me.lblHeaderStartRow.TabIndex = 2
            Me.lblHeaderStartRow.Text = "行目"
            '
            'ParseSettingPanel
            '
            Me.Controls.Add(Me.lstData)
            Me.Controls.Add(Me.pnlDelimiterSetting)
            Me.Controls.Add(Me.pnlHeaderStartRow)
            Me.Name = "ParseSettingPanel"
            Me.Size = New System.Drawing.Size(594, 367)
            CType(Me.updHeaderStartRow, System.ComponentModel.ISupportInitialize).EndInit()
            Me.pnlDelimiterSetting.ResumeLayout(False)
            Me.grpQuotationMark_Acs.ResumeLayout(False)
            Me.grpDelimiterSetting.ResumeLayout(False)
            Me.grpDelimiterSetting.PerformLayout()
            Me.pnlHeaderStartRow.ResumeLayout(False)
            Me.grpHeaderStartRow.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub

    End Class

End Namespace
