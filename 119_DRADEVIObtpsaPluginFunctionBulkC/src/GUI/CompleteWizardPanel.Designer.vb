Namespace GUI
Partial Class CompleteWizardPanel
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
    Friend WithEvents btnShowLogFile_Acs As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CompleteWizardPanel))
        Me.lstDevice = New System.Windows.Forms.ListView()
        Me.lblDeviceList_Acs = New System.Windows.Forms.Label()
        Me.btnShowLogFile_Acs = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'lstDevice
        '
        resources.ApplyResources(Me.lstDevice, "lstDevice")
        Me.lstDevice.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstDevice.Name = "lstDevice"
        Me.lstDevice.UseCompatibleStateImageBehavior = False
        Me.lstDevice.View = System.Windows.Forms.View.Details
        '
        'lblDeviceList_Acs
        '
        resources.ApplyResources(Me.lblDeviceList_Acs, "lblDeviceList_Acs")
        Me.lblDeviceList_Acs.Name = "lblDeviceList_Acs"
        '
        'btnShowLogFile_Acs
        '
        resources.ApplyResources(Me.btnShowLogFile_Acs, "btnShowLogFile_Acs")
        Me.btnShowLogFile_Acs.Name = "btnShowLogFile_Acs"
        Me.ToolTip1.SetToolTip(Me.btnShowLogFile_Acs, resources.GetString("btnShowLogFile_Acs.ToolTip"))
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        '
        'CompleteWizardPanel
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.btnShowLogFile_Acs)
        Me.Controls.Add(Me.lstDevice)
        Me.Controls.Add(Me.lblDeviceList_Acs)
        resources.ApplyResources(Me, "$this")
        Me.Name = "CompleteWizardPanel"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
