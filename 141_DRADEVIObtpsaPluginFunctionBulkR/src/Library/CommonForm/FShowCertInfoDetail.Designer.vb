Namespace Library.CommonForm
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FShowCertInfoDetail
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
        Me.components = New System.ComponentModel.Container
        Me.PnlBotton = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.txtPeriod = New System.Windows.Forms.TextBox
        Me.txtIssuer = New System.Windows.Forms.TextBox
        Me.txtSubject = New System.Windows.Forms.TextBox
        Me.txtExUsage = New System.Windows.Forms.TextBox
        Me.lblPeriod = New System.Windows.Forms.Label
        Me.lblIssuer = New System.Windows.Forms.Label
        Me.lblSubject = New System.Windows.Forms.Label
        Me.lblExUsage = New System.Windows.Forms.Label
        Me.lblInfo = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lnkHelp = New System.Windows.Forms.LinkLabel
        Me.btnClose = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.PnlBotton.SuspendLayout()
        Me.SuspendLayout()
        '
        'PnlBotton
        '
        Me.PnlBotton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnlBotton.ColumnCount = 2
        Me.PnlBotton.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PnlBotton.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PnlBotton.Controls.Add(Me.OK_Button, 0, 0)
        Me.PnlBotton.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.PnlBotton.Location = New System.Drawing.Point(305, 367)
        Me.PnlBotton.Name = "PnlBotton"
        Me.PnlBotton.RowCount = 1
        Me.PnlBotton.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PnlBotton.Size = New System.Drawing.Size(287, 35)
        Me.PnlBotton.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(17, 4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(108, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(161, 4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(108, 26)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'txtPeriod
        '
        Me.txtPeriod.Location = New System.Drawing.Point(9, 321)
        Me.txtPeriod.Multiline = True
        Me.txtPeriod.Name = "txtPeriod"
        Me.txtPeriod.ReadOnly = True
        Me.txtPeriod.Size = New System.Drawing.Size(576, 30)
        Me.txtPeriod.TabIndex = 4
        '
        'txtIssuer
        '
        Me.txtIssuer.Location = New System.Drawing.Point(9, 145)
        Me.txtIssuer.Multiline = True
        Me.txtIssuer.Name = "txtIssuer"
        Me.txtIssuer.ReadOnly = True
        Me.txtIssuer.Size = New System.Drawing.Size(576, 58)
        Me.txtIssuer.TabIndex = 3
        Me.txtIssuer.ScrollBars = ScrollBars.Vertical
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(9, 57)
        Me.txtSubject.Multiline = True
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.ReadOnly = True
        Me.txtSubject.Size = New System.Drawing.Size(576, 58)
        Me.txtSubject.TabIndex = 2
        Me.txtSubject.ScrollBars = ScrollBars.Vertical
        '
        'txtExUsage
        '
        Me.txtExUsage.Location = New System.Drawing.Point(9, 231)
        Me.txtExUsage.Multiline = True
        Me.txtExUsage.Name = "txtExUsage"
        Me.txtExUsage.ReadOnly = True
        Me.txtExUsage.Size = New System.Drawing.Size(576, 58)
        Me.txtExUsage.TabIndex = 2
        Me.txtExUsage.ScrollBars = ScrollBars.Vertical
        '
        'lblPeriod
        '
        Me.lblPeriod.Location = New System.Drawing.Point(9, 299)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Size = New System.Drawing.Size(576, 20)
        Me.lblPeriod.TabIndex = 10
        Me.lblPeriod.Tag = "03074"
        Me.lblPeriod.Text = "YuKo Kikan"
        '
        'lblIssuer
        '
        Me.lblIssuer.Location = New System.Drawing.Point(9, 124)
        Me.lblIssuer.Name = "lblIssuer"
        Me.lblIssuer.Size = New System.Drawing.Size(576, 20)
        Me.lblIssuer.TabIndex = 9
        Me.lblIssuer.Tag = "03073"
        Me.lblIssuer.Text = "Hakkousha"
        '
        'lblSubject
        '
        Me.lblSubject.Location = New System.Drawing.Point(9, 36)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.Size = New System.Drawing.Size(576, 20)
        Me.lblSubject.TabIndex = 8
        Me.lblSubject.Tag = "03072"
        Me.lblSubject.Text = "サブジェクト"
        '
        'lblExUsage
        '
        Me.lblExUsage.Location = New System.Drawing.Point(9, 210)
        Me.lblExUsage.Name = "lblExUsage"
        Me.lblExUsage.Size = New System.Drawing.Size(576, 20)
        Me.lblExUsage.TabIndex = 8
        Me.lblExUsage.Tag = "03072"
        Me.lblExUsage.Text = "サブジェクト"

        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(9, 9)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(576, 25)
        Me.lblInfo.TabIndex = 14
        Me.lblInfo.Tag = "03072"
        Me.lblInfo.Text = "証明書を追加します。"
        '
        'lnkHelp
        '
        Me.lnkHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.HelpProvider1.SetHelpKeyword(Me.lnkHelp, "/data/CertificateDetail.html")
        Me.HelpProvider1.SetHelpNavigator(Me.lnkHelp, System.Windows.Forms.HelpNavigator.Topic)
        Me.lnkHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lnkHelp.Location = New System.Drawing.Point(7, 372)
        Me.lnkHelp.Name = "lnkHelp"
        Me.HelpProvider1.SetShowHelp(Me.lnkHelp, True)
        Me.lnkHelp.Size = New System.Drawing.Size(100, 16)
        Me.lnkHelp.TabIndex = 1
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = "02611"
        Me.lnkHelp.Text = "ヘルプ(F1)              "
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lnkHelp, "ヘルプを表示します。")
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClose.Location = New System.Drawing.Point(191, 370)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(108, 26)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "閉じる"
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "AdminToolHelp.chm"
        '
        'FShowCertInfoDetail
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(594, 406)
        Me.Controls.Add(Me.lnkHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.txtPeriod)
        Me.Controls.Add(Me.txtIssuer)
        Me.Controls.Add(Me.txtSubject)
        Me.Controls.Add(Me.txtExUsage)
        Me.Controls.Add(Me.lblPeriod)
        Me.Controls.Add(Me.lblIssuer)
        Me.Controls.Add(Me.lblSubject)
        Me.Controls.Add(Me.lblExUsage)
        Me.Controls.Add(Me.PnlBotton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/CertificateDetail.html")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FShowCertInfoDetail"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FShowCertInfoDetail"
        Me.PnlBotton.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PnlBotton As System.Windows.Forms.TableLayoutPanel

    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtPeriod As System.Windows.Forms.TextBox
    Friend WithEvents txtIssuer As System.Windows.Forms.TextBox
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents txtExUsage As System.Windows.Forms.TextBox
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents lblIssuer As System.Windows.Forms.Label
    Friend WithEvents lblSubject As System.Windows.Forms.Label
    Friend WithEvents lblExUsage As System.Windows.Forms.Label
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Public WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
End Class
End Namespace
