Namespace GUI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WriteConfigDataResult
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WriteConfigDataResult))
        Me.lblListCount = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkContinue = New System.Windows.Forms.CheckBox
        Me.btnLog_Acs = New System.Windows.Forms.Button
        Me.lblDeviceList_Acs = New System.Windows.Forms.Label
        Me.ctmShowLog = New System.Windows.Forms.MenuItem
        Me.ctmWriteResult = New System.Windows.Forms.ContextMenu
        Me.ltvDeviceList = New System.Windows.Forms.ListView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ObserverTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lblListCount
        '
        Me.lblListCount.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblListCount.Location = New System.Drawing.Point(309, 5)
        Me.lblListCount.Name = "lblListCount"
        Me.lblListCount.Size = New System.Drawing.Size(122, 23)
        Me.lblListCount.TabIndex = 10
        Me.lblListCount.Text = "{0} 台"
        Me.lblListCount.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'chkContinue
        '
        Me.chkContinue.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkContinue.Enabled = False
        Me.chkContinue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkContinue.Location = New System.Drawing.Point(7, 290)
        Me.chkContinue.Name = "chkContinue"
        Me.chkContinue.Size = New System.Drawing.Size(578, 24)
        Me.chkContinue.TabIndex = 12
        Me.chkContinue.Text = "続けて処理する(&C)"
        Me.chkContinue.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ToolTip1.SetToolTip(Me.chkContinue, "チェックして完了ボタンを押すと画面を閉じずに処理を続行できます。")
        '
        'btnLog_Acs
        '
        Me.btnLog_Acs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnLog_Acs.Location = New System.Drawing.Point(439, 42)
        Me.btnLog_Acs.Name = "btnLog_Acs"
        Me.btnLog_Acs.Size = New System.Drawing.Size(150, 34)
        Me.btnLog_Acs.TabIndex = 11
        Me.btnLog_Acs.Text = "詳細ログ表示(&D)..."
        Me.ToolTip1.SetToolTip(Me.btnLog_Acs, "装置一覧で選択している装置のログを表示します。")
        '
        'lblDeviceList_Acs
        '
        Me.lblDeviceList_Acs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDeviceList_Acs.Location = New System.Drawing.Point(7, 5)
        Me.lblDeviceList_Acs.Name = "lblDeviceList_Acs"
        Me.lblDeviceList_Acs.Size = New System.Drawing.Size(300, 23)
        Me.lblDeviceList_Acs.TabIndex = 9
        Me.lblDeviceList_Acs.Text = "装置一覧(&V):"
        Me.lblDeviceList_Acs.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'ctmShowLog
        '
        Me.ctmShowLog.Index = 0
        Me.ctmShowLog.Text = "ログ表示(&G)..."
        '
        'ctmWriteResult
        '
        Me.ctmWriteResult.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctmShowLog})
        '
        'ltvDeviceList
        '
        Me.ltvDeviceList.ContextMenu = Me.ctmWriteResult
        Me.ltvDeviceList.Location = New System.Drawing.Point(5, 33)
        Me.ltvDeviceList.Name = "ltvDeviceList"
        Me.ltvDeviceList.Size = New System.Drawing.Size(426, 252)
        Me.ltvDeviceList.TabIndex = 8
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
        'WriteConfigDataResult
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.lblListCount)
        Me.Controls.Add(Me.lblDeviceList_Acs)
        Me.Controls.Add(Me.chkContinue)
        Me.Controls.Add(Me.btnLog_Acs)
        Me.Controls.Add(Me.ltvDeviceList)
        Me.Name = "WriteConfigDataResult"
        Me.Size = New System.Drawing.Size(594, 319)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblListCount As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblDeviceList_Acs As System.Windows.Forms.Label
    Friend WithEvents ctmShowLog As System.Windows.Forms.MenuItem
    Friend WithEvents chkContinue As System.Windows.Forms.CheckBox
    Friend WithEvents ctmWriteResult As System.Windows.Forms.ContextMenu
    Friend WithEvents btnLog_Acs As System.Windows.Forms.Button
    Friend WithEvents ltvDeviceList As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ObserverTimer As System.Windows.Forms.Timer

End Class
End Namespace
