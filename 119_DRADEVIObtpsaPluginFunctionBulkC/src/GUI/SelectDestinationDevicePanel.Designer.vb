Namespace GUI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectDestinationDevicePanel
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectDestinationDevicePanel))
        Me.lstDevice = New System.Windows.Forms.ListView()
        Me.lblDeviceList_Acs = New System.Windows.Forms.Label()
        Me.lblSourceDevice_No = New System.Windows.Forms.Label()
        Me.lbllblSourceDevice = New System.Windows.Forms.Label()
        Me.grpSourceDevice = New System.Windows.Forms.GroupBox()
        Me.lblSourceDeviceAddress_No = New System.Windows.Forms.Label()
        Me.lbllblAddressSetting = New System.Windows.Forms.Label()
        Me.lblSourceDeviceAuthSetting_No = New System.Windows.Forms.Label()
        Me.lbllblAuthSetting = New System.Windows.Forms.Label()
        Me.btnChangePassword_AcsD = New System.Windows.Forms.Button()
        Me.btnUnSelect_Acs = New System.Windows.Forms.Button()
        Me.btnSelect_Acs = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkSkipConfirm_Acs = New System.Windows.Forms.CheckBox()
        Me.grpSourceDevice.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstDevice
        '
        resources.ApplyResources(Me.lstDevice, "lstDevice")
        Me.lstDevice.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstDevice.Name = "lstDevice"
        Me.lstDevice.UseCompatibleStateImageBehavior = False
        '
        'lblDeviceList_Acs
        '
        resources.ApplyResources(Me.lblDeviceList_Acs, "lblDeviceList_Acs")
        Me.lblDeviceList_Acs.Name = "lblDeviceList_Acs"
        '
        'lblSourceDevice_No
        '
        resources.ApplyResources(Me.lblSourceDevice_No, "lblSourceDevice_No")
        Me.lblSourceDevice_No.Name = "lblSourceDevice_No"
        Me.lblSourceDevice_No.UseMnemonic = False
        '
        'lbllblSourceDevice
        '
        resources.ApplyResources(Me.lbllblSourceDevice, "lbllblSourceDevice")
        Me.lbllblSourceDevice.Name = "lbllblSourceDevice"
        '
        'grpSourceDevice
        '
        resources.ApplyResources(Me.grpSourceDevice, "grpSourceDevice")
        Me.grpSourceDevice.Controls.Add(Me.lblSourceDeviceAddress_No)
        Me.grpSourceDevice.Controls.Add(Me.lbllblAddressSetting)
        Me.grpSourceDevice.Controls.Add(Me.lblSourceDeviceAuthSetting_No)
        Me.grpSourceDevice.Controls.Add(Me.lbllblAuthSetting)
        Me.grpSourceDevice.Controls.Add(Me.lblSourceDevice_No)
        Me.grpSourceDevice.Controls.Add(Me.lbllblSourceDevice)
        Me.grpSourceDevice.Name = "grpSourceDevice"
        Me.grpSourceDevice.TabStop = False
        '
        'lblSourceDeviceAddress_No
        '
        resources.ApplyResources(Me.lblSourceDeviceAddress_No, "lblSourceDeviceAddress_No")
        Me.lblSourceDeviceAddress_No.Name = "lblSourceDeviceAddress_No"
        Me.lblSourceDeviceAddress_No.UseMnemonic = False
        '
        'lbllblAddressSetting
        '
        resources.ApplyResources(Me.lbllblAddressSetting, "lbllblAddressSetting")
        Me.lbllblAddressSetting.Name = "lbllblAddressSetting"
        '
        'lblSourceDeviceAuthSetting_No
        '
        resources.ApplyResources(Me.lblSourceDeviceAuthSetting_No, "lblSourceDeviceAuthSetting_No")
        Me.lblSourceDeviceAuthSetting_No.Name = "lblSourceDeviceAuthSetting_No"
        Me.lblSourceDeviceAuthSetting_No.UseMnemonic = False
        '
        'lbllblAuthSetting
        '
        resources.ApplyResources(Me.lbllblAuthSetting, "lbllblAuthSetting")
        Me.lbllblAuthSetting.Name = "lbllblAuthSetting"
        '
        'btnChangePassword_AcsD
        '
        resources.ApplyResources(Me.btnChangePassword_AcsD, "btnChangePassword_AcsD")
        Me.btnChangePassword_AcsD.Name = "btnChangePassword_AcsD"
        Me.ToolTip1.SetToolTip(Me.btnChangePassword_AcsD, resources.GetString("btnChangePassword_AcsD.ToolTip"))
        '
        'btnUnSelect_Acs
        '
        resources.ApplyResources(Me.btnUnSelect_Acs, "btnUnSelect_Acs")
        Me.btnUnSelect_Acs.Name = "btnUnSelect_Acs"
        Me.ToolTip1.SetToolTip(Me.btnUnSelect_Acs, resources.GetString("btnUnSelect_Acs.ToolTip"))
        '
        'btnSelect_Acs
        '
        resources.ApplyResources(Me.btnSelect_Acs, "btnSelect_Acs")
        Me.btnSelect_Acs.Name = "btnSelect_Acs"
        Me.ToolTip1.SetToolTip(Me.btnSelect_Acs, resources.GetString("btnSelect_Acs.ToolTip"))
        '
        'chkSkipConfirm_Acs
        '
        resources.ApplyResources(Me.chkSkipConfirm_Acs, "chkSkipConfirm_Acs")
        Me.chkSkipConfirm_Acs.Name = "chkSkipConfirm_Acs"
        Me.ToolTip1.SetToolTip(Me.chkSkipConfirm_Acs, resources.GetString("chkSkipConfirm_Acs.ToolTip"))
        '
        'SelectDestinationDevicePanel
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.chkSkipConfirm_Acs)
        Me.Controls.Add(Me.btnChangePassword_AcsD)
        Me.Controls.Add(Me.btnUnSelect_Acs)
        Me.Controls.Add(Me.btnSelect_Acs)
        Me.Controls.Add(Me.grpSourceDevice)
        Me.Controls.Add(Me.lstDevice)
        Me.Controls.Add(Me.lblDeviceList_Acs)
        Me.Name = "SelectDestinationDevicePanel"
        resources.ApplyResources(Me, "$this")
        Me.grpSourceDevice.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lstDevice As System.Windows.Forms.ListView
    Friend WithEvents lblDeviceList_Acs As System.Windows.Forms.Label
    Friend WithEvents lblSourceDevice_No As System.Windows.Forms.Label
    Friend WithEvents lbllblSourceDevice As System.Windows.Forms.Label
    Friend WithEvents grpSourceDevice As System.Windows.Forms.GroupBox
    Friend WithEvents btnChangePassword_AcsD As System.Windows.Forms.Button
    Friend WithEvents btnUnSelect_Acs As System.Windows.Forms.Button
    Friend WithEvents btnSelect_Acs As System.Windows.Forms.Button
    Friend WithEvents lblSourceDeviceAuthSetting_No As System.Windows.Forms.Label
    Friend WithEvents lblSourceDeviceAddress_No As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lbllblAddressSetting As System.Windows.Forms.Label
    Friend WithEvents lbllblAuthSetting As System.Windows.Forms.Label
    Friend WithEvents chkSkipConfirm_Acs As System.Windows.Forms.CheckBox
End Class
End Namespace
