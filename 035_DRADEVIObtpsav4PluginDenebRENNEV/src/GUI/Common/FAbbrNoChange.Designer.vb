Imports System.ComponentModel
Namespace GUI.Common


Partial Class FAbbrNoChange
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
        Me.pnlButtons_No = New System.Windows.Forms.Panel
        Me.lnkHelp = New System.Windows.Forms.LinkLabel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblTitle_Acs = New System.Windows.Forms.Label
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblComment = New System.Windows.Forms.Label
        Me.lstAbbrNo = New System.Windows.Forms.ListView
        Me.ctlIconList = New DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Address.UserControl.UCtlIconListAddress
        Me.pnlButtons_No.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlButtons_No
        '
        Me.pnlButtons_No.Controls.Add(Me.lnkHelp)
        Me.pnlButtons_No.Controls.Add(Me.btnCancel)
        Me.pnlButtons_No.Controls.Add(Me.btnOK)
        Me.pnlButtons_No.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons_No.Location = New System.Drawing.Point(0, 289)
        Me.pnlButtons_No.Name = "pnlButtons_No"
        Me.pnlButtons_No.Size = New System.Drawing.Size(472, 44)
        Me.pnlButtons_No.TabIndex = 16
        '
        'lnkHelp
        '
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lnkHelp.Location = New System.Drawing.Point(12, 16)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(100, 16)
        Me.lnkHelp.TabIndex = 2
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Tag = "02611"
        Me.lnkHelp.Text = "Help"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(352, 9)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(108, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Tag = ""
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.Location = New System.Drawing.Point(236, 9)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(108, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Tag = "76187"
        Me.btnOK.Text = "OK"
        '
        'lblTitle_Acs
        '
        Me.lblTitle_Acs.AutoSize = True
        Me.lblTitle_Acs.Location = New System.Drawing.Point(12, 9)
        Me.lblTitle_Acs.Name = "lblTitle_Acs"
        Me.lblTitle_Acs.Size = New System.Drawing.Size(134, 12)
        Me.lblTitle_Acs.TabIndex = 17
        Me.lblTitle_Acs.Text = "宛先番号を選択して下さい"
        '
        'lblComment
        '
        Me.lblComment.Location = New System.Drawing.Point(12, 221)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(448, 34)
        Me.lblComment.TabIndex = 19
        Me.lblComment.Text = "宛先番号を選択して下さい"
        '
        'lstAbbrNo
        '
        Me.lstAbbrNo.Location = New System.Drawing.Point(14, 24)
        Me.lstAbbrNo.Name = "lstAbbrNo"
        Me.lstAbbrNo.Size = New System.Drawing.Size(446, 194)
        Me.lstAbbrNo.TabIndex = 20
        Me.lstAbbrNo.UseCompatibleStateImageBehavior = False
        '
        'ctlIconList
        '
        Me.ctlIconList.Location = New System.Drawing.Point(432, 1)
        Me.ctlIconList.Name = "ctlIconList"
        Me.ctlIconList.Size = New System.Drawing.Size(28, 20)
        Me.ctlIconList.TabIndex = 21
        '
        'FAbbrNoChange
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(472, 333)
        Me.Controls.Add(Me.ctlIconList)
        Me.Controls.Add(Me.lstAbbrNo)
        Me.Controls.Add(Me.lblComment)
        Me.Controls.Add(Me.lblTitle_Acs)
        Me.Controls.Add(Me.pnlButtons_No)
        Me.HelpProvider1.SetHelpKeyword(Me, "data/PSDA_1deviceAbbrSetting.html#changeNo")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "FAbbrNoChange"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "FAbbrNoChange"
        Me.pnlButtons_No.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlButtons_No As System.Windows.Forms.Panel
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Protected WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblTitle_Acs As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents lstAbbrNo As System.Windows.Forms.ListView
    Friend WithEvents ctlIconList As bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Address.UserControl.UCtlIconListAddress
End Class
End Namespace
