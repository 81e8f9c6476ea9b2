Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlIfax
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grpSetting As System.Windows.Forms.GroupBox
    Friend WithEvents txtAddress As GUI.UserComponent.PsaInputText
    Friend WithEvents grpResolution As System.Windows.Forms.GroupBox
    Friend WithEvents grpPaper As System.Windows.Forms.GroupBox
    Friend WithEvents grpCompression As System.Windows.Forms.GroupBox
    Friend WithEvents chkCompressionMH As System.Windows.Forms.CheckBox
    Friend WithEvents chkCompressionMR As System.Windows.Forms.CheckBox
    Friend WithEvents chkCompressionMMR As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaperA4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaperB4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaperA3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkResolution_400_400 As System.Windows.Forms.CheckBox
    Friend WithEvents chkResolution_600_600 As System.Windows.Forms.CheckBox
    Friend WithEvents chkResolution_200_100 As System.Windows.Forms.CheckBox
    Friend WithEvents chkResolution_200_200 As System.Windows.Forms.CheckBox
    Friend WithEvents chkCompressionMono As System.Windows.Forms.CheckBox
    Friend WithEvents chkCompressionColor As System.Windows.Forms.CheckBox
    Friend WithEvents lblIfaxAddress_Acs As System.Windows.Forms.Label
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpSetting = New System.Windows.Forms.GroupBox
        Me.grpCompression = New System.Windows.Forms.GroupBox
        Me.chkCompressionColor = New System.Windows.Forms.CheckBox
        Me.chkCompressionMono = New System.Windows.Forms.CheckBox
        Me.chkCompressionMH = New System.Windows.Forms.CheckBox
        Me.chkCompressionMR = New System.Windows.Forms.CheckBox
        Me.chkCompressionMMR = New System.Windows.Forms.CheckBox
        Me.grpPaper = New System.Windows.Forms.GroupBox
        Me.chkPaperA4 = New System.Windows.Forms.CheckBox
        Me.chkPaperB4 = New System.Windows.Forms.CheckBox
        Me.chkPaperA3 = New System.Windows.Forms.CheckBox
        Me.grpResolution = New System.Windows.Forms.GroupBox
        Me.chkResolution_200_100 = New System.Windows.Forms.CheckBox
        Me.chkResolution_200_200 = New System.Windows.Forms.CheckBox
        Me.chkResolution_400_400 = New System.Windows.Forms.CheckBox
        Me.chkResolution_600_600 = New System.Windows.Forms.CheckBox
        Me.lblIfaxAddress_Acs = New System.Windows.Forms.Label
        Me.txtAddress = New DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent.PsaInputText
        Me.grpSetting.SuspendLayout()
        Me.grpCompression.SuspendLayout()
        Me.grpPaper.SuspendLayout()
        Me.grpResolution.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSetting
        '
        Me.grpSetting.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSetting.Controls.Add(Me.grpCompression)
        Me.grpSetting.Controls.Add(Me.grpPaper)
        Me.grpSetting.Controls.Add(Me.grpResolution)
        Me.grpSetting.Controls.Add(Me.txtAddress)
        Me.grpSetting.Controls.Add(Me.lblIfaxAddress_Acs)
        Me.grpSetting.Location = New System.Drawing.Point(8, 4)
        Me.grpSetting.Name = "grpSetting"
        Me.grpSetting.Size = New System.Drawing.Size(560, 200)
        Me.grpSetting.TabIndex = 0
        Me.grpSetting.TabStop = False
        Me.grpSetting.Text = "インターネットファクス設定"
        '
        'grpCompression
        '
        Me.grpCompression.Controls.Add(Me.chkCompressionColor)
        Me.grpCompression.Controls.Add(Me.chkCompressionMono)
        Me.grpCompression.Controls.Add(Me.chkCompressionMH)
        Me.grpCompression.Controls.Add(Me.chkCompressionMR)
        Me.grpCompression.Controls.Add(Me.chkCompressionMMR)
        Me.grpCompression.Location = New System.Drawing.Point(47, 54)
        Me.grpCompression.Name = "grpCompression"
        Me.grpCompression.Size = New System.Drawing.Size(162, 131)
        Me.grpCompression.TabIndex = 5
        Me.grpCompression.TabStop = False
        Me.grpCompression.Text = "圧縮形式"
        '
        'chkCompressionColor
        '
        Me.chkCompressionColor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCompressionColor.Location = New System.Drawing.Point(8, 104)
        Me.chkCompressionColor.Name = "chkCompressionColor"
        Me.chkCompressionColor.Size = New System.Drawing.Size(150, 25)
        Me.chkCompressionColor.TabIndex = 4
        Me.chkCompressionColor.Text = "JPEG カラー"
        '
        'chkCompressionMono
        '
        Me.chkCompressionMono.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCompressionMono.Location = New System.Drawing.Point(8, 81)
        Me.chkCompressionMono.Name = "chkCompressionMono"
        Me.chkCompressionMono.Size = New System.Drawing.Size(150, 25)
        Me.chkCompressionMono.TabIndex = 3
        Me.chkCompressionMono.Text = "JPEG モノクロ"
        '
        'chkCompressionMH
        '
        Me.chkCompressionMH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCompressionMH.Location = New System.Drawing.Point(8, 14)
        Me.chkCompressionMH.Name = "chkCompressionMH"
        Me.chkCompressionMH.Size = New System.Drawing.Size(150, 25)
        Me.chkCompressionMH.TabIndex = 2
        Me.chkCompressionMH.Text = "MH"
        '
        'chkCompressionMR
        '
        Me.chkCompressionMR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCompressionMR.Location = New System.Drawing.Point(8, 36)
        Me.chkCompressionMR.Name = "chkCompressionMR"
        Me.chkCompressionMR.Size = New System.Drawing.Size(150, 25)
        Me.chkCompressionMR.TabIndex = 1
        Me.chkCompressionMR.Text = "MR"
        '
        'chkCompressionMMR
        '
        Me.chkCompressionMMR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCompressionMMR.Location = New System.Drawing.Point(8, 58)
        Me.chkCompressionMMR.Name = "chkCompressionMMR"
        Me.chkCompressionMMR.Size = New System.Drawing.Size(150, 25)
        Me.chkCompressionMMR.TabIndex = 0
        Me.chkCompressionMMR.Text = "MMR"
        '
        'grpPaper
        '
        Me.grpPaper.Controls.Add(Me.chkPaperA4)
        Me.grpPaper.Controls.Add(Me.chkPaperB4)
        Me.grpPaper.Controls.Add(Me.chkPaperA3)
        Me.grpPaper.Location = New System.Drawing.Point(217, 54)
        Me.grpPaper.Name = "grpPaper"
        Me.grpPaper.Size = New System.Drawing.Size(162, 131)
        Me.grpPaper.TabIndex = 4
        Me.grpPaper.TabStop = False
        Me.grpPaper.Text = "用紙サイズ"
        '
        'chkPaperA4
        '
        Me.chkPaperA4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPaperA4.Location = New System.Drawing.Point(8, 14)
        Me.chkPaperA4.Name = "chkPaperA4"
        Me.chkPaperA4.Size = New System.Drawing.Size(150, 26)
        Me.chkPaperA4.TabIndex = 2
        Me.chkPaperA4.Text = "A4"
        '
        'chkPaperB4
        '
        Me.chkPaperB4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPaperB4.Location = New System.Drawing.Point(8, 36)
        Me.chkPaperB4.Name = "chkPaperB4"
        Me.chkPaperB4.Size = New System.Drawing.Size(150, 26)
        Me.chkPaperB4.TabIndex = 1
        Me.chkPaperB4.Text = "B4"
        '
        'chkPaperA3
        '
        Me.chkPaperA3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPaperA3.Location = New System.Drawing.Point(8, 58)
        Me.chkPaperA3.Name = "chkPaperA3"
        Me.chkPaperA3.Size = New System.Drawing.Size(150, 26)
        Me.chkPaperA3.TabIndex = 0
        Me.chkPaperA3.Text = "A3"
        '
        'grpResolution
        '
        Me.grpResolution.Controls.Add(Me.chkResolution_200_100)
        Me.grpResolution.Controls.Add(Me.chkResolution_200_200)
        Me.grpResolution.Controls.Add(Me.chkResolution_400_400)
        Me.grpResolution.Controls.Add(Me.chkResolution_600_600)
        Me.grpResolution.Location = New System.Drawing.Point(387, 54)
        Me.grpResolution.Name = "grpResolution"
        Me.grpResolution.Size = New System.Drawing.Size(162, 131)
        Me.grpResolution.TabIndex = 3
        Me.grpResolution.TabStop = False
        Me.grpResolution.Text = "解像度"
        '
        'chkResolution_200_100
        '
        Me.chkResolution_200_100.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkResolution_200_100.Location = New System.Drawing.Point(6, 14)
        Me.chkResolution_200_100.Name = "chkResolution_200_100"
        Me.chkResolution_200_100.Size = New System.Drawing.Size(150, 26)
        Me.chkResolution_200_100.TabIndex = 3
        Me.chkResolution_200_100.Text = "普通"
        '
        'chkResolution_200_200
        '
        Me.chkResolution_200_200.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkResolution_200_200.Location = New System.Drawing.Point(6, 36)
        Me.chkResolution_200_200.Name = "chkResolution_200_200"
        Me.chkResolution_200_200.Size = New System.Drawing.Size(150, 26)
        Me.chkResolution_200_200.TabIndex = 2
        Me.chkResolution_200_200.Text = "精細"
        '
        'chkResolution_400_400
        '
        Me.chkResolution_400_400.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkResolution_400_400.Location = New System.Drawing.Point(6, 57)
        Me.chkResolution_400_400.Name = "chkResolution_400_400"
        Me.chkResolution_400_400.Size = New System.Drawing.Size(150, 26)
        Me.chkResolution_400_400.TabIndex = 1
        Me.chkResolution_400_400.Text = "高精細"
        '
        'chkResolution_600_600
        '
        Me.chkResolution_600_600.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkResolution_600_600.Location = New System.Drawing.Point(6, 80)
        Me.chkResolution_600_600.Name = "chkResolution_600_600"
        Me.chkResolution_600_600.Size = New System.Drawing.Size(150, 26)
        Me.chkResolution_600_600.TabIndex = 0
        Me.chkResolution_600_600.Text = "超高精細"
        '
        'lblIfaxAddress_Acs
        '
        Me.lblIfaxAddress_Acs.Location = New System.Drawing.Point(16, 20)
        Me.lblIfaxAddress_Acs.Name = "lblIfaxAddress_Acs"
        Me.lblIfaxAddress_Acs.Size = New System.Drawing.Size(136, 32)
        Me.lblIfaxAddress_Acs.TabIndex = 0
        Me.lblIfaxAddress_Acs.Text = "E-mailアドレス:"
        '
        'txtAddress
        '
        Me.txtAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddress.Location = New System.Drawing.Point(172, 18)
        Me.txtAddress.MaxLength = 32767
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtAddress.Size = New System.Drawing.Size(377, 20)
        Me.txtAddress.SupplementText = ""
        Me.txtAddress.TabIndex = 1
        Me.txtAddress.TextReadOnly = False
        '
        'UCtlIfax
        '
        Me.Controls.Add(Me.grpSetting)
        Me.Name = "UCtlIfax"
        Me.Size = New System.Drawing.Size(576, 207)
        Me.grpSetting.ResumeLayout(False)
        Me.grpCompression.ResumeLayout(False)
        Me.grpPaper.ResumeLayout(False)
        Me.grpResolution.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
