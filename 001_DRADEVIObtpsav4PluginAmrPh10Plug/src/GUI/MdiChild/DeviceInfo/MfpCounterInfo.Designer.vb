Namespace GUI.MdiChild.DeviceInfo
Partial Class MfpCounterInfo
    Inherits DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.MdiChild.AbstractMfpView

    'Form は Dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblCounterInfo As System.Windows.Forms.Label
    Friend WithEvents grpCounterInfo As System.Windows.Forms.GroupBox
    Friend WithEvents lstCounter As System.Windows.Forms.ListView
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblCounterInfo = New System.Windows.Forms.Label()
        Me.grpCounterInfo = New System.Windows.Forms.GroupBox()
        Me.lstCounter = New System.Windows.Forms.ListView()
        Me.grpCounterInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCounterInfo
        '
        Me.lblCounterInfo.Location = New System.Drawing.Point(8, 8)
        Me.lblCounterInfo.Name = "lblCounterInfo"
        Me.lblCounterInfo.Size = New System.Drawing.Size(512, 23)
        Me.lblCounterInfo.TabIndex = 0
        Me.lblCounterInfo.Text = "カウンタ情報"
        '
        'grpCounterInfo
        '
        Me.grpCounterInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpCounterInfo.Controls.Add(Me.lstCounter)
        Me.grpCounterInfo.Location = New System.Drawing.Point(8, 36)
        Me.grpCounterInfo.Name = "grpCounterInfo"
        Me.grpCounterInfo.Size = New System.Drawing.Size(512, 386)
        Me.grpCounterInfo.TabIndex = 1
        Me.grpCounterInfo.TabStop = False
        Me.grpCounterInfo.Text = "カウンタ一覧"
        '
        'lstCounter
        '
        Me.lstCounter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstCounter.BackColor = System.Drawing.SystemColors.Control
        Me.lstCounter.Location = New System.Drawing.Point(8, 16)
        Me.lstCounter.Name = "lstCounter"
        Me.lstCounter.Size = New System.Drawing.Size(496, 364)
        Me.lstCounter.TabIndex = 0
        '
        'MfpCounterInfo
        '
        Me.Controls.Add(Me.grpCounterInfo)
        Me.Controls.Add(Me.lblCounterInfo)
        Me.Name = "MfpCounterInfo"
        Me.Size = New System.Drawing.Size(529, 429)
        Me.grpCounterInfo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
