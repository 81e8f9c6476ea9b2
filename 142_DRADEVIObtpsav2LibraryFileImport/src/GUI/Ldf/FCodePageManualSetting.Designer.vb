Option Strict Off
Option Explicit On
Namespace GUI.Ldf
Partial Class FCodePageManualSetting
#Region "Windows フォーム デザイナで生成されたコード"

    Inherits DRADEVIO.bt.psa.v2.Library.FileImportLib.GUI.Base.FDialog

    'Form は、コンポーネント一覧に後処理を実行するために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使って変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtCodePageManualCode As System.Windows.Forms.TextBox
    Friend WithEvents lblCodePageManual_Acs As System.Windows.Forms.Label
    Friend WithEvents lblCodePageManualName_No As System.Windows.Forms.Label
    Friend WithEvents lblCodePageManual As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtCodePageManualCode = New System.Windows.Forms.TextBox
        Me.lnkHelp = New System.Windows.Forms.LinkLabel
        Me.lblCodePageManual_Acs = New System.Windows.Forms.Label
        Me.lblCodePageManualName_No = New System.Windows.Forms.Label
        Me.lblCodePageManual = New System.Windows.Forms.Label
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(278, 116)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.btnCancel, "ToolTip")
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(162, 115)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(108, 23)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Tag = ""
        Me.btnOK.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.btnOK, "ToolTip")
        '
        'txtCodePageManualCode
        '
        Me.txtCodePageManualCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtCodePageManualCode.Location = New System.Drawing.Point(132, 46)
        Me.txtCodePageManualCode.MaxLength = 5
        Me.txtCodePageManualCode.Name = "txtCodePageManualCode"
        Me.txtCodePageManualCode.Size = New System.Drawing.Size(104, 19)
        Me.txtCodePageManualCode.TabIndex = 1
        Me.txtCodePageManualCode.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtCodePageManualCode, "ToolTip")
        '
        'lnkHelp
        '
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lnkHelp.Location = New System.Drawing.Point(12, 120)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(100, 16)
        Me.lnkHelp.TabIndex = 6
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = ""
        Me.lnkHelp.Text = "Help"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCodePageManual_Acs
        '
        Me.lblCodePageManual_Acs.Location = New System.Drawing.Point(12, 16)
        Me.lblCodePageManual_Acs.Name = "lblCodePageManual_Acs"
        Me.lblCodePageManual_Acs.Size = New System.Drawing.Size(332, 20)
        Me.lblCodePageManual_Acs.TabIndex = 0
        Me.lblCodePageManual_Acs.Text = "ページコード"
        '
        'lblCodePageManualName_No
        '
        Me.lblCodePageManualName_No.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCodePageManualName_No.Location = New System.Drawing.Point(132, 76)
        Me.lblCodePageManualName_No.Name = "lblCodePageManualName_No"
        Me.lblCodePageManualName_No.Size = New System.Drawing.Size(252, 22)
        Me.lblCodePageManualName_No.TabIndex = 3
        Me.lblCodePageManualName_No.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCodePageManual
        '
        Me.lblCodePageManual.Location = New System.Drawing.Point(244, 50)
        Me.lblCodePageManual.Name = "lblCodePageManual"
        Me.lblCodePageManual.Size = New System.Drawing.Size(92, 17)
        Me.lblCodePageManual.TabIndex = 2
        Me.lblCodePageManual.Text = "(1-65535)"
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = ""
        '
        'FCodePageManualSetting
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(394, 148)
        Me.Controls.Add(Me.lblCodePageManual)
        Me.Controls.Add(Me.lblCodePageManualName_No)
        Me.Controls.Add(Me.lblCodePageManual_Acs)
        Me.Controls.Add(Me.txtCodePageManualCode)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lnkHelp)
        Me.Controls.Add(Me.btnOK)
        Me.Name = "FCodePageManualSetting"
        Me.Text = "コードページマニュアル設定"
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
End Namespace
