Namespace GUI.Setting.Authentication.UserControl
Partial Class UCtlLimitSettingNum
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents chkEdit_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents lblMaxValue As System.Windows.Forms.Label
    Friend WithEvents ctlBox As UCtlLimitSetting
    Friend WithEvents lblCurrentValue As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkEdit_Acs = New System.Windows.Forms.CheckBox
        Me.lblMaxValue = New System.Windows.Forms.Label
        Me.ctlBox = New UCtlLimitSetting
        Me.lblCurrentValue = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'chkEdit_Acs
        '
        Me.chkEdit_Acs.Location = New System.Drawing.Point(8, 0)
        Me.chkEdit_Acs.Name = "chkEdit_Acs"
        Me.chkEdit_Acs.Size = New System.Drawing.Size(164, 20)
        Me.chkEdit_Acs.TabIndex = 8
        Me.chkEdit_Acs.Tag = "30150"
        Me.chkEdit_Acs.Text = "編集する(&I)"
        '
        'lblMaxValue
        '
        Me.lblMaxValue.Location = New System.Drawing.Point(184, 24)
        Me.lblMaxValue.Name = "lblMaxValue"
        Me.lblMaxValue.Size = New System.Drawing.Size(196, 20)
        Me.lblMaxValue.TabIndex = 7
        Me.lblMaxValue.Tag = "40753"
        Me.lblMaxValue.Text = "上限値設定"
        Me.lblMaxValue.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'ctlBox
        '
        Me.ctlBox.CounterValue = "123456789"
        Me.ctlBox.DoSetting = False
        Me.ctlBox.LimitDefaultValue = "123456789"
        Me.ctlBox.LimitSettingValue = "123456789"
        Me.ctlBox.Location = New System.Drawing.Point(0, 48)
        Me.ctlBox.MaxLabel = "(0-999999999)"
        Me.ctlBox.Name = "ctlBox"
        Me.ctlBox.SettingLabel = "設定する"
        Me.ctlBox.Size = New System.Drawing.Size(560, 24)
        Me.ctlBox.TabIndex = 9
        Me.ctlBox.TitleLabel = "トータル"
        '
        'lblCurrentValue
        '
        Me.lblCurrentValue.Location = New System.Drawing.Point(4, 24)
        Me.lblCurrentValue.Name = "lblCurrentValue"
        Me.lblCurrentValue.Size = New System.Drawing.Size(172, 20)
        Me.lblCurrentValue.TabIndex = 10
        Me.lblCurrentValue.Tag = "40753"
        Me.lblCurrentValue.Text = "現在の個数"
        Me.lblCurrentValue.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'UCtlLimitSettingNum
        '
        Me.Controls.Add(Me.lblCurrentValue)
        Me.Controls.Add(Me.ctlBox)
        Me.Controls.Add(Me.chkEdit_Acs)
        Me.Controls.Add(Me.lblMaxValue)
        Me.Name = "UCtlLimitSettingNum"
        Me.Size = New System.Drawing.Size(560, 128)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
