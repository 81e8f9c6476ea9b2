Namespace GUI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetIP
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Protected WithEvents btnOK As System.Windows.Forms.Button
    Protected WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblTopTitle As System.Windows.Forms.Label
    Friend WithEvents txtIPAddr As DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.FormControl.SylaRix.PsaTextBoxComponent

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblTopTitle = New System.Windows.Forms.Label()
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.txtIPAddr = New DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.FormControl.SylaRix.PsaTextBoxComponent()
        Me.SuspendLayout()
        '
        'lblTopTitle
        '
        Me.lblTopTitle.Location = New System.Drawing.Point(6, 9)
        Me.lblTopTitle.Name = "lblTopTitle"
        Me.lblTopTitle.Size = New System.Drawing.Size(378, 63)
        Me.lblTopTitle.TabIndex = 0
        Me.lblTopTitle.Tag = "29900"
        Me.lblTopTitle.Text = "既存の機種から部門情報の読み込みを行います。対応装置は、Di850/650/551,7085/7165/7155/7" & _
            "272/7255です。対応装置がネットワークに接続されていることを確認し、IPアドレスを入力してくだ" & _
            "さい。"
        '
        'lnkHelp
        '
        Me.lnkHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lnkHelp.Location = New System.Drawing.Point(6, 172)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(100, 16)
        Me.lnkHelp.TabIndex = 3
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = "02611"
        Me.lnkHelp.Text = "ヘルプ(F1)"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(154, 172)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(108, 26)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Tag = "02274"
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(270, 172)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 26)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Tag = "02124"
        Me.btnCancel.Text = "キャンセル"
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(12, 81)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(372, 19)
        Me.lblDescription.TabIndex = 1
        Me.lblDescription.Tag = "02200"
        Me.lblDescription.Text = "装置のアドレス(&D)（半角126文字以内）:"
        '
        'txtIPAddr
        '
        Me.txtIPAddr.CharacterType = 0
        Me.txtIPAddr.Location = New System.Drawing.Point(12, 104)
        Me.txtIPAddr.Name = "txtIPAddr"
        Me.txtIPAddr.ProhibitCharacters = ""
        Me.txtIPAddr.PsaCheckType = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.Check.Status.Type.NoOperation
        Me.txtIPAddr.Size = New System.Drawing.Size(368, 19)
        Me.txtIPAddr.TabIndex = 2
        Me.txtIPAddr.Text = ""
        '
        'frmSetIP
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(392, 206)
        Me.Controls.Add(Me.txtIPAddr)
        Me.Controls.Add(Me.lblTopTitle)
        Me.Controls.Add(Me.lnkHelp)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblDescription)
        Me.HelpProvider1.SetHelpKeyword(Me, "/data/ABU2_deviceImport.html#TrackDevice")
        Me.Name = "frmSetIP"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "装置から読込"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
