Namespace GUI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConnectSourceDevicePanel
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConnectSourceDevicePanel))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblListCount = New System.Windows.Forms.Label
        Me.lblDeviceList_Acs = New System.Windows.Forms.Label
        Me.ltvDeviceList = New System.Windows.Forms.ListView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ObserverTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lblListCount
        '
        Me.lblListCount.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblListCount.Location = New System.Drawing.Point(465, 6)
        Me.lblListCount.Name = "lblListCount"
        Me.lblListCount.Size = New System.Drawing.Size(122, 23)
        Me.lblListCount.TabIndex = 8
        Me.lblListCount.Text = "0 / 30"
        Me.lblListCount.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'lblDeviceList_Acs
        '
        Me.lblDeviceList_Acs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDeviceList_Acs.Location = New System.Drawing.Point(9, 6)
        Me.lblDeviceList_Acs.Name = "lblDeviceList_Acs"
        Me.lblDeviceList_Acs.Size = New System.Drawing.Size(204, 23)
        Me.lblDeviceList_Acs.TabIndex = 7
        Me.lblDeviceList_Acs.Text = "装置一覧(&V):"
        Me.lblDeviceList_Acs.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'ltvDeviceList
        '
        Me.ltvDeviceList.Location = New System.Drawing.Point(7, 34)
        Me.ltvDeviceList.Name = "ltvDeviceList"
        Me.ltvDeviceList.Size = New System.Drawing.Size(580, 278)
        Me.ltvDeviceList.TabIndex = 6
        Me.ltvDeviceList.UseCompatibleStateImageBehavior = False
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
        'ConnectSourceDevicePanel
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.lblListCount)
        Me.Controls.Add(Me.lblDeviceList_Acs)
        Me.Controls.Add(Me.ltvDeviceList)
        Me.Name = "ConnectSourceDevicePanel"
        Me.Size = New System.Drawing.Size(594, 319)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblListCount As System.Windows.Forms.Label
    Friend WithEvents lblDeviceList_Acs As System.Windows.Forms.Label
    Friend WithEvents ltvDeviceList As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ObserverTimer As System.Windows.Forms.Timer

End Class
End Namespace
