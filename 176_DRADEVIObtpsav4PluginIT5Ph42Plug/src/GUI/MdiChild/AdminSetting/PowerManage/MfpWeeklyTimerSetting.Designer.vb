Namespace GUI.MdiChild.AdminSetting.PowerManage
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MfpWeeklyTimerSetting
    Inherits DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AbstractMfpView

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.pnlMode = New System.Windows.Forms.Panel()
        Me.lblName = New System.Windows.Forms.Label()
        Me.pnlDetail = New System.Windows.Forms.Panel()
        Me.grpSetting = New System.Windows.Forms.GroupBox()
        Me.ctlAdminWeeklyTimerLearningSetting = New AdminSetting.UserControl.UCtlAdminWeeklyTimerLearningSetting()
        Me.ctlWeeklyTimerSun = New AdminSetting.UserControl.UCtlAdminCheckTimeRange()
        Me.ctlWeeklyTimerSat = New AdminSetting.UserControl.UCtlAdminCheckTimeRange()
        Me.ctlWeeklyTimerFri = New AdminSetting.UserControl.UCtlAdminCheckTimeRange()
        Me.ctlWeeklyTimerThu = New AdminSetting.UserControl.UCtlAdminCheckTimeRange()
        Me.ctlWeeklyTimerWed = New AdminSetting.UserControl.UCtlAdminCheckTimeRange()
        Me.ctlWeeklyTimerTue = New AdminSetting.UserControl.UCtlAdminCheckTimeRange()
        Me.ctlWeeklyTimerMon = New AdminSetting.UserControl.UCtlAdminCheckTimeRange()
        Me.ctlWeeklyTimerOverTime = New AdminSetting.UserControl.UCtlAdminOverTime()
        Me.ctlWeeklyTimerLunchTimeOff = New AdminSetting.UserControl.UCtlAdminCheckTimeRange()
        Me.lblDetail = New System.Windows.Forms.Label()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.lstSetting = New System.Windows.Forms.ListView()
        Me.pnlRight = New System.Windows.Forms.Panel()
        Me.lblTitle_Acs = New System.Windows.Forms.Label()
        Me.pnlTemplate = New System.Windows.Forms.Panel()
        Me.grpTemplate = New System.Windows.Forms.GroupBox()
        Me.bntAddTemplate_Acs = New System.Windows.Forms.Button()
        Me.btnSelectTemplate_AcsD = New System.Windows.Forms.Button()
        Me.ctlWeeklyTimerEnable = New AdminSetting.UserControl.UCtlAdminCheckComboWeeklyTimerSetting()
        Me.pnlMode.SuspendLayout()
        Me.pnlDetail.SuspendLayout()
        Me.grpSetting.SuspendLayout()
        Me.pnlTemplate.SuspendLayout()
        Me.grpTemplate.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlLeft
        '
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 32)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(12, 736)
        Me.pnlLeft.TabIndex = 9
        '
        'pnlMode
        '
        Me.pnlMode.Controls.Add(Me.lblName)
        Me.pnlMode.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMode.Location = New System.Drawing.Point(0, 0)
        Me.pnlMode.Name = "pnlMode"
        Me.pnlMode.Size = New System.Drawing.Size(1012, 32)
        Me.pnlMode.TabIndex = 8
        '
        'lblName
        '
        Me.lblName.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblName.Location = New System.Drawing.Point(4, 8)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(1004, 20)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "ウィークリータイマー設定"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlDetail
        '
        Me.pnlDetail.Controls.Add(Me.grpSetting)
        Me.pnlDetail.Controls.Add(Me.lblDetail)
        Me.pnlDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetail.Location = New System.Drawing.Point(12, 270)
        Me.pnlDetail.Name = "pnlDetail"
        Me.pnlDetail.Size = New System.Drawing.Size(1000, 498)
        Me.pnlDetail.TabIndex = 14
        '
        'grpSetting
        '
        Me.grpSetting.Controls.Add(Me.ctlWeeklyTimerEnable)
        Me.grpSetting.Controls.Add(Me.ctlAdminWeeklyTimerLearningSetting)
        Me.grpSetting.Controls.Add(Me.ctlWeeklyTimerSun)
        Me.grpSetting.Controls.Add(Me.ctlWeeklyTimerSat)
        Me.grpSetting.Controls.Add(Me.ctlWeeklyTimerFri)
        Me.grpSetting.Controls.Add(Me.ctlWeeklyTimerThu)
        Me.grpSetting.Controls.Add(Me.ctlWeeklyTimerWed)
        Me.grpSetting.Controls.Add(Me.ctlWeeklyTimerTue)
        Me.grpSetting.Controls.Add(Me.ctlWeeklyTimerMon)
        Me.grpSetting.Controls.Add(Me.ctlWeeklyTimerOverTime)
        Me.grpSetting.Controls.Add(Me.ctlWeeklyTimerLunchTimeOff)
        Me.grpSetting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpSetting.Location = New System.Drawing.Point(0, 20)
        Me.grpSetting.Name = "grpSetting"
        Me.grpSetting.Size = New System.Drawing.Size(1000, 478)
        Me.grpSetting.TabIndex = 6
        Me.grpSetting.TabStop = False
        '
        'ctlAdminWeeklyTimerLearningSetting
        '
        Me.ctlAdminWeeklyTimerLearningSetting.HelpText = ""
        Me.ctlAdminWeeklyTimerLearningSetting.Location = New System.Drawing.Point(754, 18)
        Me.ctlAdminWeeklyTimerLearningSetting.Name = "ctlAdminWeeklyTimerLearningSetting"
        Me.ctlAdminWeeklyTimerLearningSetting.Size = New System.Drawing.Size(222, 101)
        Me.ctlAdminWeeklyTimerLearningSetting.TabIndex = 27
        Me.ctlAdminWeeklyTimerLearningSetting.TitleText = "学習機能を有効にする"
        '
        'ctlWeeklyTimerSun
        '
        Me.ctlWeeklyTimerSun.CheckText = "日曜日の使用時刻制限を有効にする"
        Me.ctlWeeklyTimerSun.HelpText = "日曜日の使用時刻制限の有無、電源のON/OFF時刻を入力します。"
        Me.ctlWeeklyTimerSun.Location = New System.Drawing.Point(504, 16)
        Me.ctlWeeklyTimerSun.Name = "ctlWeeklyTimerSun"
        Me.ctlWeeklyTimerSun.Size = New System.Drawing.Size(244, 124)
        Me.ctlWeeklyTimerSun.TabIndex = 26
        Me.ctlWeeklyTimerSun.TitleOffTime = "OFF"
        Me.ctlWeeklyTimerSun.TitleOnTime = "ON"
        '
        'ctlWeeklyTimerSat
        '
        Me.ctlWeeklyTimerSat.CheckText = "土曜日の使用時刻制限を有効にする"
        Me.ctlWeeklyTimerSat.HelpText = "土曜日の使用時刻制限の有無、電源のON/OFF時刻を入力します。"
        Me.ctlWeeklyTimerSat.Location = New System.Drawing.Point(256, 272)
        Me.ctlWeeklyTimerSat.Name = "ctlWeeklyTimerSat"
        Me.ctlWeeklyTimerSat.Size = New System.Drawing.Size(244, 124)
        Me.ctlWeeklyTimerSat.TabIndex = 25
        Me.ctlWeeklyTimerSat.TitleOffTime = "OFF"
        Me.ctlWeeklyTimerSat.TitleOnTime = "ON"
        '
        'ctlWeeklyTimerFri
        '
        Me.ctlWeeklyTimerFri.CheckText = "金曜日の使用時刻制限を有効にする"
        Me.ctlWeeklyTimerFri.HelpText = "金曜日の使用時刻制限の有無、電源のON/OFF時刻を入力します。"
        Me.ctlWeeklyTimerFri.Location = New System.Drawing.Point(256, 144)
        Me.ctlWeeklyTimerFri.Name = "ctlWeeklyTimerFri"
        Me.ctlWeeklyTimerFri.Size = New System.Drawing.Size(244, 124)
        Me.ctlWeeklyTimerFri.TabIndex = 24
        Me.ctlWeeklyTimerFri.TitleOffTime = "OFF"
        Me.ctlWeeklyTimerFri.TitleOnTime = "ON"
        '
        'ctlWeeklyTimerThu
        '
        Me.ctlWeeklyTimerThu.CheckText = "木曜日の使用時刻制限を有効にする"
        Me.ctlWeeklyTimerThu.HelpText = "木曜日の使用時刻制限の有無、電源のON/OFF時刻を入力します。"
        Me.ctlWeeklyTimerThu.Location = New System.Drawing.Point(256, 16)
        Me.ctlWeeklyTimerThu.Name = "ctlWeeklyTimerThu"
        Me.ctlWeeklyTimerThu.Size = New System.Drawing.Size(244, 124)
        Me.ctlWeeklyTimerThu.TabIndex = 23
        Me.ctlWeeklyTimerThu.TitleOffTime = "OFF"
        Me.ctlWeeklyTimerThu.TitleOnTime = "ON"
        '
        'ctlWeeklyTimerWed
        '
        Me.ctlWeeklyTimerWed.CheckText = "水曜日の使用時刻制限を有効にする"
        Me.ctlWeeklyTimerWed.HelpText = "水曜日の使用時刻制限の有無、電源のON/OFF時刻を入力します。"
        Me.ctlWeeklyTimerWed.Location = New System.Drawing.Point(8, 272)
        Me.ctlWeeklyTimerWed.Name = "ctlWeeklyTimerWed"
        Me.ctlWeeklyTimerWed.Size = New System.Drawing.Size(244, 124)
        Me.ctlWeeklyTimerWed.TabIndex = 22
        Me.ctlWeeklyTimerWed.TitleOffTime = "OFF"
        Me.ctlWeeklyTimerWed.TitleOnTime = "ON"
        '
        'ctlWeeklyTimerTue
        '
        Me.ctlWeeklyTimerTue.CheckText = "火曜日の使用時刻制限を有効にする"
        Me.ctlWeeklyTimerTue.HelpText = "火曜日の使用時刻制限の有無、電源のON/OFF時刻を入力します。"
        Me.ctlWeeklyTimerTue.Location = New System.Drawing.Point(8, 144)
        Me.ctlWeeklyTimerTue.Name = "ctlWeeklyTimerTue"
        Me.ctlWeeklyTimerTue.Size = New System.Drawing.Size(244, 124)
        Me.ctlWeeklyTimerTue.TabIndex = 21
        Me.ctlWeeklyTimerTue.TitleOffTime = "OFF"
        Me.ctlWeeklyTimerTue.TitleOnTime = "ON"
        '
        'ctlWeeklyTimerMon
        '
        Me.ctlWeeklyTimerMon.CheckText = "月曜日の使用時刻制限を有効にする"
        Me.ctlWeeklyTimerMon.HelpText = "月曜日の使用時刻制限の有無、電源のON/OFF時刻を入力します。"
        Me.ctlWeeklyTimerMon.Location = New System.Drawing.Point(8, 16)
        Me.ctlWeeklyTimerMon.Name = "ctlWeeklyTimerMon"
        Me.ctlWeeklyTimerMon.Size = New System.Drawing.Size(244, 124)
        Me.ctlWeeklyTimerMon.TabIndex = 20
        Me.ctlWeeklyTimerMon.TitleOffTime = "OFF"
        Me.ctlWeeklyTimerMon.TitleOnTime = "ON"
        '
        'ctlWeeklyTimerOverTime
        '
        Me.ctlWeeklyTimerOverTime.HelpText = "時間外使用許可とパスワードを入力します。"
        Me.ctlWeeklyTimerOverTime.Location = New System.Drawing.Point(504, 272)
        Me.ctlWeeklyTimerOverTime.Name = "ctlWeeklyTimerOverTime"
        Me.ctlWeeklyTimerOverTime.Size = New System.Drawing.Size(244, 124)
        Me.ctlWeeklyTimerOverTime.TabIndex = 19
        Me.ctlWeeklyTimerOverTime.TitleEnablePassword = "パスワードを設定する"
        Me.ctlWeeklyTimerOverTime.TitleText = "時間外使用を許可する"
        Me.ctlWeeklyTimerOverTime.TitleTextPassword = "パスワード"
        '
        'ctlWeeklyTimerLunchTimeOff
        '
        Me.ctlWeeklyTimerLunchTimeOff.CheckText = "昼休み電源OFF機能を有効にする"
        Me.ctlWeeklyTimerLunchTimeOff.HelpText = ""
        Me.ctlWeeklyTimerLunchTimeOff.Location = New System.Drawing.Point(504, 144)
        Me.ctlWeeklyTimerLunchTimeOff.Name = "ctlWeeklyTimerLunchTimeOff"
        Me.ctlWeeklyTimerLunchTimeOff.Size = New System.Drawing.Size(244, 124)
        Me.ctlWeeklyTimerLunchTimeOff.TabIndex = 17
        Me.ctlWeeklyTimerLunchTimeOff.TitleOffTime = "OFF終了"
        Me.ctlWeeklyTimerLunchTimeOff.TitleOnTime = "OFF開始"
        '
        'lblDetail
        '
        Me.lblDetail.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDetail.Location = New System.Drawing.Point(0, 0)
        Me.lblDetail.Name = "lblDetail"
        Me.lblDetail.Size = New System.Drawing.Size(1000, 20)
        Me.lblDetail.TabIndex = 5
        Me.lblDetail.Text = "設定"
        Me.lblDetail.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(12, 266)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(1000, 4)
        Me.Splitter1.TabIndex = 13
        Me.Splitter1.TabStop = False
        '
        'lstSetting
        '
        Me.lstSetting.Dock = System.Windows.Forms.DockStyle.Top
        Me.lstSetting.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstSetting.Location = New System.Drawing.Point(12, 98)
        Me.lstSetting.Name = "lstSetting"
        Me.lstSetting.Size = New System.Drawing.Size(1000, 168)
        Me.lstSetting.TabIndex = 12
        Me.lstSetting.UseCompatibleStateImageBehavior = False
        '
        'pnlRight
        '
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRight.Location = New System.Drawing.Point(1012, 0)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(12, 768)
        Me.pnlRight.TabIndex = 10
        '
        'lblTitle_Acs
        '
        Me.lblTitle_Acs.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle_Acs.Location = New System.Drawing.Point(12, 78)
        Me.lblTitle_Acs.Name = "lblTitle_Acs"
        Me.lblTitle_Acs.Size = New System.Drawing.Size(1000, 20)
        Me.lblTitle_Acs.TabIndex = 11
        Me.lblTitle_Acs.Text = "設定リスト"
        Me.lblTitle_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlTemplate
        '
        Me.pnlTemplate.Controls.Add(Me.grpTemplate)
        Me.pnlTemplate.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTemplate.Location = New System.Drawing.Point(12, 32)
        Me.pnlTemplate.Name = "pnlTemplate"
        Me.pnlTemplate.Size = New System.Drawing.Size(1000, 46)
        Me.pnlTemplate.TabIndex = 15
        '
        'grpTemplate
        '
        Me.grpTemplate.Controls.Add(Me.bntAddTemplate_Acs)
        Me.grpTemplate.Controls.Add(Me.btnSelectTemplate_AcsD)
        Me.grpTemplate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpTemplate.Location = New System.Drawing.Point(0, 0)
        Me.grpTemplate.Name = "grpTemplate"
        Me.grpTemplate.Size = New System.Drawing.Size(1000, 46)
        Me.grpTemplate.TabIndex = 2
        Me.grpTemplate.TabStop = False
        Me.grpTemplate.Text = "テンプレート"
        '
        'bntAddTemplate_Acs
        '
        Me.bntAddTemplate_Acs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bntAddTemplate_Acs.Location = New System.Drawing.Point(804, 11)
        Me.bntAddTemplate_Acs.Name = "bntAddTemplate_Acs"
        Me.bntAddTemplate_Acs.Size = New System.Drawing.Size(192, 32)
        Me.bntAddTemplate_Acs.TabIndex = 1
        Me.bntAddTemplate_Acs.Text = "現在の設定を追加"
        '
        'btnSelectTemplate_AcsD
        '
        Me.btnSelectTemplate_AcsD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectTemplate_AcsD.Location = New System.Drawing.Point(604, 11)
        Me.btnSelectTemplate_AcsD.Name = "btnSelectTemplate_AcsD"
        Me.btnSelectTemplate_AcsD.Size = New System.Drawing.Size(192, 32)
        Me.btnSelectTemplate_AcsD.TabIndex = 0
        Me.btnSelectTemplate_AcsD.Text = "選択..."
        '
        'ctlWeeklyTimerEnable
        '
        Me.ctlWeeklyTimerEnable.CheckText = "ウィークリータイマーを有効にする"
        Me.ctlWeeklyTimerEnable.HelpText = ""
        Me.ctlWeeklyTimerEnable.LabelText = "OFF時の節電モード"
        Me.ctlWeeklyTimerEnable.Location = New System.Drawing.Point(754, 144)
        Me.ctlWeeklyTimerEnable.Name = "ctlWeeklyTimerEnable"
        Me.ctlWeeklyTimerEnable.Size = New System.Drawing.Size(222, 124)
        Me.ctlWeeklyTimerEnable.TabIndex = 28
        '
        'MfpWeeklyTimerSetting
        '
        Me.Controls.Add(Me.pnlDetail)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.lstSetting)
        Me.Controls.Add(Me.lblTitle_Acs)
        Me.Controls.Add(Me.pnlTemplate)
        Me.Controls.Add(Me.pnlLeft)
        Me.Controls.Add(Me.pnlMode)
        Me.Controls.Add(Me.pnlRight)
        Me.Name = "MfpWeeklyTimerSetting"
        Me.Size = New System.Drawing.Size(1024, 768)
        Me.pnlMode.ResumeLayout(False)
        Me.pnlDetail.ResumeLayout(False)
        Me.grpSetting.ResumeLayout(False)
        Me.pnlTemplate.ResumeLayout(False)
        Me.grpTemplate.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents pnlMode As System.Windows.Forms.Panel
    Friend WithEvents pnlDetail As System.Windows.Forms.Panel
    Friend WithEvents grpSetting As System.Windows.Forms.GroupBox
    Friend WithEvents lblDetail As System.Windows.Forms.Label
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents lstSetting As System.Windows.Forms.ListView
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents lblTitle_Acs As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents ctlWeeklyTimerLunchTimeOff As AdminSetting.UserControl.UCtlAdminCheckTimeRange
    Friend WithEvents ctlWeeklyTimerOverTime As AdminSetting.UserControl.UCtlAdminOverTime
    Friend WithEvents pnlTemplate As System.Windows.Forms.Panel
    Friend WithEvents grpTemplate As System.Windows.Forms.GroupBox
    Friend WithEvents bntAddTemplate_Acs As System.Windows.Forms.Button
    Friend WithEvents btnSelectTemplate_AcsD As System.Windows.Forms.Button
    Friend WithEvents ctlWeeklyTimerMon As AdminSetting.UserControl.UCtlAdminCheckTimeRange
    Friend WithEvents ctlWeeklyTimerTue As AdminSetting.UserControl.UCtlAdminCheckTimeRange
    Friend WithEvents ctlWeeklyTimerThu As AdminSetting.UserControl.UCtlAdminCheckTimeRange
    Friend WithEvents ctlWeeklyTimerWed As AdminSetting.UserControl.UCtlAdminCheckTimeRange
    Friend WithEvents ctlWeeklyTimerSat As AdminSetting.UserControl.UCtlAdminCheckTimeRange
    Friend WithEvents ctlWeeklyTimerFri As AdminSetting.UserControl.UCtlAdminCheckTimeRange
    Friend WithEvents ctlAdminWeeklyTimerLearningSetting As AdminSetting.UserControl.UCtlAdminWeeklyTimerLearningSetting
    Friend WithEvents ctlWeeklyTimerEnable As AdminSetting.UserControl.UCtlAdminCheckComboWeeklyTimerSetting
    Friend WithEvents ctlWeeklyTimerSun As AdminSetting.UserControl.UCtlAdminCheckTimeRange
End Class
End Namespace
