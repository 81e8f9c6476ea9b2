Namespace Wizard.abbr
Partial Class LoadAbbrDataResult
    Inherits System.Windows.Forms.UserControl

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblListCount As System.Windows.Forms.Label
    Friend WithEvents ltvDeviceList As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ObserverTimer As System.Windows.Forms.Timer
    Friend WithEvents lblDeviceList_Acs As System.Windows.Forms.Label

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LoadAbbrDataResult))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ltvDeviceList = New System.Windows.Forms.ListView
        Me.lblDeviceList_Acs = New System.Windows.Forms.Label
        Me.lblListCount = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ObserverTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'ltvDeviceList
        '
        resources.ApplyResources(Me.ltvDeviceList, "ltvDeviceList")
        Me.ltvDeviceList.Name = "ltvDeviceList"
        Me.ltvDeviceList.UseCompatibleStateImageBehavior = False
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
        'LoadAbbrDataResult
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.lblListCount)
        Me.Controls.Add(Me.lblDeviceList_Acs)
        Me.Controls.Add(Me.ltvDeviceList)
        resources.ApplyResources(Me, "$this")
        Me.Name = "LoadAbbrDataResult"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
