Namespace Wizard.abbr
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectDevice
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

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblListCount As System.Windows.Forms.Label
    Friend WithEvents ltvDeviceList As System.Windows.Forms.ListView
    Friend WithEvents btnSelect_Acs As System.Windows.Forms.Button
    Friend WithEvents btnUnselect_Acs As System.Windows.Forms.Button
    Friend WithEvents btnChangePassword_AcsD As System.Windows.Forms.Button
    Friend WithEvents ctmDeviceList As System.Windows.Forms.ContextMenu
    Friend WithEvents ctmSelect As System.Windows.Forms.MenuItem
    Friend WithEvents ctmUnselect As System.Windows.Forms.MenuItem
    Friend WithEvents ctmChangePassword As System.Windows.Forms.MenuItem
    Friend WithEvents lblDeviceList_Acs As System.Windows.Forms.Label
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectDevice))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSelect_Acs = New System.Windows.Forms.Button()
        Me.btnUnselect_Acs = New System.Windows.Forms.Button()
        Me.btnChangePassword_AcsD = New System.Windows.Forms.Button()
        Me.ltvDeviceList = New System.Windows.Forms.ListView()
        Me.ctmDeviceList = New System.Windows.Forms.ContextMenu()
        Me.ctmSelect = New System.Windows.Forms.MenuItem()
        Me.ctmUnselect = New System.Windows.Forms.MenuItem()
        Me.ctmChangePassword = New System.Windows.Forms.MenuItem()
        Me.lblDeviceList_Acs = New System.Windows.Forms.Label()
        Me.lblListCount = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnSelect_Acs
        '
        resources.ApplyResources(Me.btnSelect_Acs, "btnSelect_Acs")
        Me.btnSelect_Acs.Name = "btnSelect_Acs"
        Me.ToolTip1.SetToolTip(Me.btnSelect_Acs, resources.GetString("btnSelect_Acs.ToolTip"))
        '
        'btnUnselect_Acs
        '
        resources.ApplyResources(Me.btnUnselect_Acs, "btnUnselect_Acs")
        Me.btnUnselect_Acs.Name = "btnUnselect_Acs"
        Me.ToolTip1.SetToolTip(Me.btnUnselect_Acs, resources.GetString("btnUnselect_Acs.ToolTip"))
        '
        'btnChangePassword_AcsD
        '
        resources.ApplyResources(Me.btnChangePassword_AcsD, "btnChangePassword_AcsD")
        Me.btnChangePassword_AcsD.Name = "btnChangePassword_AcsD"
        Me.ToolTip1.SetToolTip(Me.btnChangePassword_AcsD, resources.GetString("btnChangePassword_AcsD.ToolTip"))
        '
        'ltvDeviceList
        '
        Me.ltvDeviceList.CheckBoxes = True
        Me.ltvDeviceList.ContextMenu = Me.ctmDeviceList
        resources.ApplyResources(Me.ltvDeviceList, "ltvDeviceList")
        Me.ltvDeviceList.Name = "ltvDeviceList"
        Me.ltvDeviceList.UseCompatibleStateImageBehavior = False
        '
        'ctmDeviceList
        '
        Me.ctmDeviceList.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctmSelect, Me.ctmUnselect, Me.ctmChangePassword})
        '
        'ctmSelect
        '
        Me.ctmSelect.Index = 0
        resources.ApplyResources(Me.ctmSelect, "ctmSelect")
        '
        'ctmUnselect
        '
        Me.ctmUnselect.Index = 1
        resources.ApplyResources(Me.ctmUnselect, "ctmUnselect")
        '
        'ctmChangePassword
        '
        Me.ctmChangePassword.Index = 2
        resources.ApplyResources(Me.ctmChangePassword, "ctmChangePassword")
        '
        'lblDeviceList_Acs
        '
        resources.ApplyResources(Me.lblDeviceList_Acs, "lblDeviceList_Acs")
        Me.lblDeviceList_Acs.Name = "lblDeviceList_Acs"
        '
        'lblListCount
        '
        resources.ApplyResources(Me.lblListCount, "lblListCount")
        Me.lblListCount.Name = "lblListCount"
        '
        'SelectDevice
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.btnChangePassword_AcsD)
        Me.Controls.Add(Me.lblListCount)
        Me.Controls.Add(Me.lblDeviceList_Acs)
        Me.Controls.Add(Me.btnUnselect_Acs)
        Me.Controls.Add(Me.btnSelect_Acs)
        Me.Controls.Add(Me.ltvDeviceList)
        Me.Name = "SelectDevice"
        resources.ApplyResources(Me, "$this")
        Me.ResumeLayout(False)
        Me.btnSelect_Acs.Enabled = False
        Me.btnUnselect_Acs.Enabled = False
        Me.btnChangePassword_AcsD.Enabled = False

    End Sub

End Class
End Namespace
