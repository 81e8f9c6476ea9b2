Namespace GUI
Partial Class WriteStartPanel
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblCopyFunctionList As System.Windows.Forms.Label
    Friend WithEvents lbllblSourceDevice As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblProcessMessage_No As System.Windows.Forms.Label
    Friend WithEvents lstDevice As System.Windows.Forms.ListView
    Friend WithEvents lblDeviceList_Acs As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WriteStartPanel))
        Me.lblCopyFunctionList = New System.Windows.Forms.Label
        Me.lbllblSourceDevice = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblProcessMessage_No = New System.Windows.Forms.Label
        Me.lstDevice = New System.Windows.Forms.ListView
        Me.lblDeviceList_Acs = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ObserverTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ltvCopyFunction = New System.Windows.Forms.ListView
        Me.functionImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.lblSourceDevice_No = New System.Windows.Forms.TextBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCopyFunctionList
        '
        resources.ApplyResources(Me.lblCopyFunctionList, "lblCopyFunctionList")
        Me.lblCopyFunctionList.Name = "lblCopyFunctionList"
        '
        'lbllblSourceDevice
        '
        resources.ApplyResources(Me.lbllblSourceDevice, "lbllblSourceDevice")
        Me.lbllblSourceDevice.Name = "lbllblSourceDevice"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'lblProcessMessage_No
        '
        resources.ApplyResources(Me.lblProcessMessage_No, "lblProcessMessage_No")
        Me.lblProcessMessage_No.Name = "lblProcessMessage_No"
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
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        '
        'ObserverTimer
        '
        Me.ObserverTimer.Interval = 1000
        '
        'ltvCopyFunction
        '
        Me.ltvCopyFunction.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        resources.ApplyResources(Me.ltvCopyFunction, "ltvCopyFunction")
        Me.ltvCopyFunction.MultiSelect = False
        Me.ltvCopyFunction.Name = "ltvCopyFunction"
        Me.ltvCopyFunction.StateImageList = Me.functionImageList
        Me.ltvCopyFunction.UseCompatibleStateImageBehavior = False
        Me.ltvCopyFunction.View = System.Windows.Forms.View.Details
        '
        'functionImageList
        '
        Me.functionImageList.ImageStream = CType(resources.GetObject("functionImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.functionImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.functionImageList.Images.SetKeyName(0, "")
        Me.functionImageList.Images.SetKeyName(1, "")
        Me.functionImageList.Images.SetKeyName(2, "")
        Me.functionImageList.Images.SetKeyName(3, "PanelPattern.ico")
        '
        'lblSourceDevice_No
        '
        resources.ApplyResources(Me.lblSourceDevice_No, "lblSourceDevice_No")
        Me.lblSourceDevice_No.Name = "lblSourceDevice_No"
        '
        'WriteStartPanel
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.lblSourceDevice_No)
        Me.Controls.Add(Me.ltvCopyFunction)
        Me.Controls.Add(Me.lblProcessMessage_No)
        Me.Controls.Add(Me.lstDevice)
        Me.Controls.Add(Me.lblDeviceList_Acs)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblCopyFunctionList)
        Me.Controls.Add(Me.lbllblSourceDevice)
        Me.Name = "WriteStartPanel"
        resources.ApplyResources(Me, "$this")
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ObserverTimer As System.Windows.Forms.Timer
    Friend WithEvents ltvCopyFunction As System.Windows.Forms.ListView
    Friend WithEvents functionImageList As System.Windows.Forms.ImageList
    Friend WithEvents lblSourceDevice_No As System.Windows.Forms.TextBox

End Class
End Namespace
