Namespace Wizard.track
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StartConfirm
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

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblListCount As System.Windows.Forms.Label
    Friend WithEvents ltvDeviceList As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lblDeviceList_Acs As System.Windows.Forms.Label
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StartConfirm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ltvDeviceList = New System.Windows.Forms.ListView
        Me.lblListCount = New System.Windows.Forms.Label
        Me.lblDeviceList_Acs = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'ltvDeviceList
        '
        resources.ApplyResources(Me.ltvDeviceList, "ltvDeviceList")
        Me.ltvDeviceList.Name = "ltvDeviceList"
        Me.ltvDeviceList.UseCompatibleStateImageBehavior = False
        '
        'lblListCount
        '
        resources.ApplyResources(Me.lblListCount, "lblListCount")
        Me.lblListCount.Name = "lblListCount"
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
        'StartConfirm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.lblDeviceList_Acs)
        Me.Controls.Add(Me.lblListCount)
        Me.Controls.Add(Me.ltvDeviceList)
        Me.Name = "StartConfirm"
        resources.ApplyResources(Me, "$this")
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
