Namespace GUI.MdiChild.DeviceInfo
Partial Class MfpDeviceInfo
    Inherits DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.MdiChild.AbstractMfpView

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents grpDeviceManagementInfo As System.Windows.Forms.GroupBox
    Friend WithEvents lstDeviceBasicInfo As System.Windows.Forms.ListView
    Friend WithEvents imgStatus As System.Windows.Forms.ImageList
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents grpLastAccessDate As System.Windows.Forms.GroupBox
    Friend WithEvents grpDeviceStatus As System.Windows.Forms.GroupBox
    Friend WithEvents lstLastAccess As System.Windows.Forms.ListView
    Friend WithEvents lstDeviceStatus As System.Windows.Forms.ListView
    Friend WithEvents lblDeviceInfo As System.Windows.Forms.Label

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MfpDeviceInfo))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lstDeviceBasicInfo = New System.Windows.Forms.ListView
        Me.grpDeviceManagementInfo = New System.Windows.Forms.GroupBox
        Me.imgStatus = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.lblDeviceInfo = New System.Windows.Forms.Label
        Me.grpLastAccessDate = New System.Windows.Forms.GroupBox
        Me.lstLastAccess = New System.Windows.Forms.ListView
        Me.grpDeviceStatus = New System.Windows.Forms.GroupBox
        Me.lstDeviceStatus = New System.Windows.Forms.ListView
        Me.grpDeviceManagementInfo.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.grpLastAccessDate.SuspendLayout()
        Me.grpDeviceStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstDeviceBasicInfo
        '
        Me.lstDeviceBasicInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstDeviceBasicInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lstDeviceBasicInfo.Location = New System.Drawing.Point(8, 16)
        Me.lstDeviceBasicInfo.Name = "lstDeviceBasicInfo"
        Me.lstDeviceBasicInfo.Size = New System.Drawing.Size(496, 104)
        Me.lstDeviceBasicInfo.TabIndex = 0
        '
        'grpDeviceManagementInfo
        '
        Me.grpDeviceManagementInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDeviceManagementInfo.Controls.Add(Me.lstDeviceBasicInfo)
        Me.grpDeviceManagementInfo.Location = New System.Drawing.Point(8, 36)
        Me.grpDeviceManagementInfo.Name = "grpDeviceManagementInfo"
        Me.grpDeviceManagementInfo.Size = New System.Drawing.Size(512, 128)
        Me.grpDeviceManagementInfo.TabIndex = 1
        Me.grpDeviceManagementInfo.TabStop = False
        Me.grpDeviceManagementInfo.Text = "装置情報"
        '
        'imgStatus
        '
        Me.imgStatus.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgStatus.ImageStream = CType(resources.GetObject("imgStatus.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgStatus.TransparentColor = System.Drawing.Color.Transparent
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.lblDeviceInfo)
        Me.pnlTop.Controls.Add(Me.grpLastAccessDate)
        Me.pnlTop.Controls.Add(Me.grpDeviceManagementInfo)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(529, 288)
        Me.pnlTop.TabIndex = 2
        '
        'lblDeviceInfo
        '
        Me.lblDeviceInfo.Location = New System.Drawing.Point(8, 8)
        Me.lblDeviceInfo.Name = "lblDeviceInfo"
        Me.lblDeviceInfo.Size = New System.Drawing.Size(484, 23)
        Me.lblDeviceInfo.TabIndex = 3
        Me.lblDeviceInfo.Text = "装置情報"
        '
        'grpLastAccessDate
        '
        Me.grpLastAccessDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpLastAccessDate.Controls.Add(Me.lstLastAccess)
        Me.grpLastAccessDate.Location = New System.Drawing.Point(8, 168)
        Me.grpLastAccessDate.Name = "grpLastAccessDate"
        Me.grpLastAccessDate.Size = New System.Drawing.Size(512, 116)
        Me.grpLastAccessDate.TabIndex = 2
        Me.grpLastAccessDate.TabStop = False
        Me.grpLastAccessDate.Text = "最終アクセス日時"
        '
        'lstLastAccess
        '
        Me.lstLastAccess.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstLastAccess.BackColor = System.Drawing.SystemColors.Control
        Me.lstLastAccess.Location = New System.Drawing.Point(8, 16)
        Me.lstLastAccess.Name = "lstLastAccess"
        Me.lstLastAccess.Size = New System.Drawing.Size(496, 92)
        Me.lstLastAccess.TabIndex = 0
        '
        'grpDeviceStatus
        '
        Me.grpDeviceStatus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDeviceStatus.Controls.Add(Me.lstDeviceStatus)
        Me.grpDeviceStatus.Location = New System.Drawing.Point(8, 292)
        Me.grpDeviceStatus.Name = "grpDeviceStatus"
        Me.grpDeviceStatus.Size = New System.Drawing.Size(510, 130)
        Me.grpDeviceStatus.TabIndex = 3
        Me.grpDeviceStatus.TabStop = False
        Me.grpDeviceStatus.Text = "現在のステータス"
        '
        'lstDeviceStatus
        '
        Me.lstDeviceStatus.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstDeviceStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lstDeviceStatus.Location = New System.Drawing.Point(8, 16)
        Me.lstDeviceStatus.Name = "lstDeviceStatus"
        Me.lstDeviceStatus.Size = New System.Drawing.Size(496, 108)
        Me.lstDeviceStatus.StateImageList = Me.imgStatus
        Me.lstDeviceStatus.TabIndex = 0
        '
        'MfpDeviceInfo
        '
        Me.Controls.Add(Me.grpDeviceStatus)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "MfpDeviceInfo"
        Me.Size = New System.Drawing.Size(529, 429)
        Me.grpDeviceManagementInfo.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.grpLastAccessDate.ResumeLayout(False)
        Me.grpDeviceStatus.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
