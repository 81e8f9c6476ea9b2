Namespace Wizard.track
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WriteTrackDataResult
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblListCount As System.Windows.Forms.Label
    Friend WithEvents ltvDeviceList As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ObserverTimer As System.Windows.Forms.Timer
    Friend WithEvents btnLog_Acs As System.Windows.Forms.Button
    Friend WithEvents ctmWriteResult As System.Windows.Forms.ContextMenu
    Friend WithEvents ctmShowLog As System.Windows.Forms.MenuItem
    Friend WithEvents lblDeviceList_Acs As System.Windows.Forms.Label

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WriteTrackDataResult))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnLog_Acs = New System.Windows.Forms.Button()
        Me.chkContinue = New System.Windows.Forms.CheckBox()
        Me.ltvDeviceList = New System.Windows.Forms.ListView()
        Me.ctmWriteResult = New System.Windows.Forms.ContextMenu()
        Me.ctmShowLog = New System.Windows.Forms.MenuItem()
        Me.ctmRetry = New System.Windows.Forms.MenuItem()
        Me.lblListCount = New System.Windows.Forms.Label()
        Me.lblDeviceList_Acs = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ObserverTimer = New System.Windows.Forms.Timer(Me.components)
        Me.btnReTry_Acs = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnLog_Acs
        '
        resources.ApplyResources(Me.btnLog_Acs, "btnLog_Acs")
        Me.btnLog_Acs.Name = "btnLog_Acs"
        Me.ToolTip1.SetToolTip(Me.btnLog_Acs, resources.GetString("btnLog_Acs.ToolTip"))
        '
        'chkContinue
        '
        resources.ApplyResources(Me.chkContinue, "chkContinue")
        Me.chkContinue.Name = "chkContinue"
        Me.ToolTip1.SetToolTip(Me.chkContinue, resources.GetString("chkContinue.ToolTip"))
        '
        'ltvDeviceList
        '
        Me.ltvDeviceList.ContextMenu = Me.ctmWriteResult
        resources.ApplyResources(Me.ltvDeviceList, "ltvDeviceList")
        Me.ltvDeviceList.Name = "ltvDeviceList"
        Me.ltvDeviceList.UseCompatibleStateImageBehavior = False
        '
        'ctmWriteResult
        '
        Me.ctmWriteResult.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctmShowLog, Me.ctmRetry})
        '
        'ctmShowLog
        '
        Me.ctmShowLog.Index = 0
        resources.ApplyResources(Me.ctmShowLog, "ctmShowLog")
        '
        'ctmRetry
        '
        Me.ctmRetry.Index = 1
        resources.ApplyResources(Me.ctmRetry, "ctmRetry")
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
        'ObserverTimer
        '
        Me.ObserverTimer.Interval = 1000
        '
        'btnReTry_Acs
        '
        resources.ApplyResources(Me.btnReTry_Acs, "btnReTry_Acs")
        Me.btnReTry_Acs.Name = "btnReTry_Acs"
        Me.ToolTip1.SetToolTip(Me.btnReTry_Acs, resources.GetString("btnReTry_Acs.ToolTip"))
        Me.btnReTry_Acs.UseVisualStyleBackColor = True
        '
        'WriteTrackDataResult
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.btnReTry_Acs)
        Me.Controls.Add(Me.chkContinue)
        Me.Controls.Add(Me.lblDeviceList_Acs)
        Me.Controls.Add(Me.btnLog_Acs)
        Me.Controls.Add(Me.lblListCount)
        Me.Controls.Add(Me.ltvDeviceList)
        Me.Name = "WriteTrackDataResult"
        resources.ApplyResources(Me, "$this")
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnReTry_Acs As System.Windows.Forms.Button
    Friend WithEvents ctmRetry As System.Windows.Forms.MenuItem
    Friend WithEvents chkContinue As System.Windows.Forms.CheckBox
End Class
End Namespace
