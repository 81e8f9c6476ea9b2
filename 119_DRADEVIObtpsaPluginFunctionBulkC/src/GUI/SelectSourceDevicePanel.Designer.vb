Imports DRADEVIO.bt.psa.PluginFunction.BulkCopyPlus.Library

Namespace GUI
    Partial Class SelectSourceDevicePanel
        Inherits System.Windows.Forms.UserControl

        'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

        'Windows フォーム デザイナで必要です。
        Private components As System.ComponentModel.IContainer

        Friend WithEvents lstDevice As System.Windows.Forms.ListView
        Friend WithEvents lblDeviceList_Acs As System.Windows.Forms.Label
        Friend WithEvents btnChangePassword_AcsD As System.Windows.Forms.Button
        Friend WithEvents btnSelect_Acs As System.Windows.Forms.Button
        Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
        'メモ: 次のプロシージャは Windows フォーム デザイナで必要です。
        'Windows フォーム デザイナを使用して変更できます。  
        'コード エディタを使って変更しないでください。
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectSourceDevicePanel))
            Me.lstDevice = New System.Windows.Forms.ListView()
            Me.lblDeviceList_Acs = New System.Windows.Forms.Label()
            Me.btnChangePassword_AcsD = New System.Windows.Forms.Button()
            Me.btnSelect_Acs = New System.Windows.Forms.Button()
            Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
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
            'btnChangePassword_AcsD
            '
            resources.ApplyResources(Me.btnChangePassword_AcsD, "btnChangePassword_AcsD")
            Me.btnChangePassword_AcsD.Name = "btnChangePassword_AcsD"
            Me.ToolTip1.SetToolTip(Me.btnChangePassword_AcsD, resources.GetString("btnChangePassword_AcsD.ToolTip"))
            '
            'btnSelect_Acs
            '
            resources.ApplyResources(Me.btnSelect_Acs, "btnSelect_Acs")
            Me.btnSelect_Acs.Name = "btnSelect_Acs"
            Me.ToolTip1.SetToolTip(Me.btnSelect_Acs, resources.GetString("btnSelect_Acs.ToolTip"))
            '
            'SelectSourceDevicePanel
            '
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
            Me.Controls.Add(Me.btnChangePassword_AcsD)
            Me.Controls.Add(Me.btnSelect_Acs)
            Me.Controls.Add(Me.lstDevice)
            Me.Controls.Add(Me.lblDeviceList_Acs)
            resources.ApplyResources(Me, "$this")
            Me.Name = "SelectSourceDevicePanel"
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace
