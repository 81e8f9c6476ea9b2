Namespace GUI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FWizardMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnBack_Acs = New System.Windows.Forms.Button()
        Me.btnNext_Acs = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.lblTitle_No = New System.Windows.Forms.Label()
        Me.pnlClient_No = New System.Windows.Forms.Panel()
        Me.lblProcess_No = New System.Windows.Forms.Label()
        Me.pnlHeader_No = New System.Windows.Forms.Panel()
        Me.pnlFooter_No = New System.Windows.Forms.Panel()
        Me.pnlHeader_No.SuspendLayout()
        Me.pnlFooter_No.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnBack_Acs
        '
        Me.btnBack_Acs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack_Acs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnBack_Acs.Location = New System.Drawing.Point(228, 12)
        Me.btnBack_Acs.Name = "btnBack_Acs"
        Me.btnBack_Acs.Size = New System.Drawing.Size(108, 26)
        Me.btnBack_Acs.TabIndex = 1
        Me.btnBack_Acs.Tag = "02071"
        Me.btnBack_Acs.Text = "戻る(&B)"
        Me.ToolTip1.SetToolTip(Me.btnBack_Acs, "前のウィザードに戻ります。")
        '
        'btnNext_Acs
        '
        Me.btnNext_Acs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext_Acs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnNext_Acs.Location = New System.Drawing.Point(338, 12)
        Me.btnNext_Acs.Name = "btnNext_Acs"
        Me.btnNext_Acs.Size = New System.Drawing.Size(108, 26)
        Me.btnNext_Acs.TabIndex = 0
        Me.btnNext_Acs.Tag = "02831"
        Me.btnNext_Acs.Text = "次へ(&N)"
        Me.ToolTip1.SetToolTip(Me.btnNext_Acs, "次のウィザードに進みます。")
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCancel.Location = New System.Drawing.Point(474, 12)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 26)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Tag = "02394"
        Me.btnCancel.Text = "キャンセル"
        Me.ToolTip1.SetToolTip(Me.btnCancel, "ウィザードを終了します。")
        '
        'lnkHelp
        '
        Me.lnkHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lnkHelp.LinkArea = New System.Windows.Forms.LinkArea(0, 21)
        Me.lnkHelp.Location = New System.Drawing.Point(12, 15)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(84, 20)
        Me.lnkHelp.TabIndex = 3
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Text = "ヘルプ(F1)              "
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lnkHelp, "ヘルプを表示します。")
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "AdminToolHelp.chm"
        '
        'lblTitle_No
        '
        Me.lblTitle_No.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle_No.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitle_No.Location = New System.Drawing.Point(6, 4)
        Me.lblTitle_No.Name = "lblTitle_No"
        Me.lblTitle_No.Size = New System.Drawing.Size(488, 39)
        Me.lblTitle_No.TabIndex = 0
        Me.lblTitle_No.Tag = "02971"
        Me.lblTitle_No.Text = "タイトル"
        '
        'pnlClient_No
        '
        Me.pnlClient_No.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlClient_No.Location = New System.Drawing.Point(0, 48)
        Me.pnlClient_No.Name = "pnlClient_No"
        Me.pnlClient_No.Size = New System.Drawing.Size(594, 319)
        Me.pnlClient_No.TabIndex = 4
        '
        'lblProcess_No
        '
        Me.lblProcess_No.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblProcess_No.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblProcess_No.Location = New System.Drawing.Point(500, 16)
        Me.lblProcess_No.Name = "lblProcess_No"
        Me.lblProcess_No.Size = New System.Drawing.Size(84, 14)
        Me.lblProcess_No.TabIndex = 1
        Me.lblProcess_No.Tag = "02591"
        Me.lblProcess_No.Text = "process 2/4"
        Me.lblProcess_No.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnlHeader_No
        '
        Me.pnlHeader_No.BackColor = System.Drawing.SystemColors.Window
        Me.pnlHeader_No.Controls.Add(Me.lblProcess_No)
        Me.pnlHeader_No.Controls.Add(Me.lblTitle_No)
        Me.pnlHeader_No.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader_No.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader_No.Name = "pnlHeader_No"
        Me.pnlHeader_No.Size = New System.Drawing.Size(594, 48)
        Me.pnlHeader_No.TabIndex = 3
        '
        'pnlFooter_No
        '
        Me.pnlFooter_No.Controls.Add(Me.btnBack_Acs)
        Me.pnlFooter_No.Controls.Add(Me.btnNext_Acs)
        Me.pnlFooter_No.Controls.Add(Me.btnCancel)
        Me.pnlFooter_No.Controls.Add(Me.lnkHelp)
        Me.pnlFooter_No.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter_No.Location = New System.Drawing.Point(0, 367)
        Me.pnlFooter_No.Name = "pnlFooter_No"
        Me.pnlFooter_No.Size = New System.Drawing.Size(594, 48)
        Me.pnlFooter_No.TabIndex = 5
        '
        'FWizardMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(594, 415)
        Me.Controls.Add(Me.pnlClient_No)
        Me.Controls.Add(Me.pnlHeader_No)
        Me.Controls.Add(Me.pnlFooter_No)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FWizardMain"
        Me.ShowInTaskbar = False
        Me.Text = "FWizardMain"
        Me.pnlHeader_No.ResumeLayout(False)
        Me.pnlFooter_No.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Protected WithEvents lblTitle_No As System.Windows.Forms.Label
    Friend WithEvents pnlClient_No As System.Windows.Forms.Panel
    Friend WithEvents lblProcess_No As System.Windows.Forms.Label
    Protected WithEvents pnlHeader_No As System.Windows.Forms.Panel
    Friend WithEvents pnlFooter_No As System.Windows.Forms.Panel
    Friend WithEvents btnBack_Acs As System.Windows.Forms.Button
    Friend WithEvents btnNext_Acs As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
End Class
End Namespace
