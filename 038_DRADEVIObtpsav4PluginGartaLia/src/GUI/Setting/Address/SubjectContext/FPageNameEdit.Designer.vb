Namespace GUI.Setting.Address.SubjectContext
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FPageNameEdit
    Inherits System.Windows.Forms.Form

    'Form は dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtPageName As GUI.UserComponent.PsaInputText
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblTitle_Acs As System.Windows.Forms.Label
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents ttlPageNameInfo As System.Windows.Forms.ToolTip
    Friend WithEvents lblPageNo As System.Windows.Forms.Label
    Friend WithEvents hlpPageNameInfo As System.Windows.Forms.HelpProvider
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    '変更するには、Windows フォーム デザイナを使用します。  
    'コード エディタは使用しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtPageName = New GUI.UserComponent.PsaInputText()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblTitle_Acs = New System.Windows.Forms.Label()
        Me.lblNumber = New System.Windows.Forms.Label()
        Me.ttlPageNameInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblPageNo = New System.Windows.Forms.Label()
        Me.hlpPageNameInfo = New System.Windows.Forms.HelpProvider()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPageName
        '
        Me.txtPageName.Location = New System.Drawing.Point(116, 48)
        Me.txtPageName.MaxLength = 32767
        Me.txtPageName.Name = "txtPageName"
        Me.txtPageName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtPageName.Size = New System.Drawing.Size(268, 20)
        Me.txtPageName.SupplementText = ""
        Me.txtPageName.TabIndex = 9
        Me.txtPageName.TextReadOnly = False
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.btnOK)
        Me.pnlButtons.Controls.Add(Me.lnkHelp)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Location = New System.Drawing.Point(0, 102)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(392, 44)
        Me.pnlButtons.TabIndex = 11
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(160, 11)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(108, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Tag = "02274"
        Me.btnOK.Text = "OK"
        '
        'lnkHelp
        '
        Me.lnkHelp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lnkHelp.Location = New System.Drawing.Point(11, 16)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(117, 16)
        Me.lnkHelp.TabIndex = 2
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = "02611"
        Me.lnkHelp.Text = "Help"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(272, 11)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Tag = "02124"
        Me.btnCancel.Text = "Cancel"
        '
        'lblTitle_Acs
        '
        Me.lblTitle_Acs.Location = New System.Drawing.Point(8, 48)
        Me.lblTitle_Acs.Name = "lblTitle_Acs"
        Me.lblTitle_Acs.Size = New System.Drawing.Size(104, 25)
        Me.lblTitle_Acs.TabIndex = 8
        Me.lblTitle_Acs.Text = "ページ名:"
        '
        'lblNumber
        '
        Me.lblNumber.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNumber.Location = New System.Drawing.Point(116, 16)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(100, 20)
        Me.lblNumber.TabIndex = 7
        Me.lblNumber.Text = "1"
        Me.lblNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPageNo
        '
        Me.lblPageNo.Location = New System.Drawing.Point(8, 16)
        Me.lblPageNo.Name = "lblPageNo"
        Me.lblPageNo.Size = New System.Drawing.Size(104, 20)
        Me.lblPageNo.TabIndex = 6
        Me.lblPageNo.Text = "No."
        Me.lblPageNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FPageNameEdit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(392, 146)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.lblTitle_Acs)
        Me.Controls.Add(Me.lblNumber)
        Me.Controls.Add(Me.lblPageNo)
        Me.Controls.Add(Me.txtPageName)
        Me.hlpPageNameInfo.SetHelpKeyword(Me, "/data/ProgramPageName.html#Edit")
        Me.Name = "FPageNameEdit"
        Me.hlpPageNameInfo.SetShowHelp(Me, True)
        Me.Text = "FPageNameEdit"
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
