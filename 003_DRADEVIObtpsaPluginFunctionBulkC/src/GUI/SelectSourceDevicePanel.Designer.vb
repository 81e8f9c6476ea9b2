Namespace GUI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectSourceDevicePanel
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components Is Nothing = False Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectSourceDevicePanel))
        Me.btnChangePassword_AcsD = New System.Windows.Forms.Button()
        Me.btnSelect_Acs = New System.Windows.Forms.Button()
        Me.lblDeviceList_Acs = New System.Windows.Forms.Label()
        Me.lstDevice = New System.Windows.Forms.ListView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnUnselect_Acs = New System.Windows.Forms.Button()
        Me.lblListCount = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnChangePassword_AcsD
        '
        Me.btnChangePassword_AcsD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChangePassword_AcsD.Enabled = False
        Me.btnChangePassword_AcsD.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnChangePassword_AcsD.Location = New System.Drawing.Point(438, 146)
        Me.btnChangePassword_AcsD.Name = "btnChangePassword_AcsD"
        Me.btnChangePassword_AcsD.Size = New System.Drawing.Size(150, 34)
        Me.btnChangePassword_AcsD.TabIndex = 18
        Me.btnChangePassword_AcsD.Text = "パスワード変更(&C)..."
        Me.ToolTip1.SetToolTip(Me.btnChangePassword_AcsD, "パスワードを変更します。")
        '
        'btnSelect_Acs
        '
        Me.btnSelect_Acs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect_Acs.Image = CType(resources.GetObject("btnSelect_Acs.Image"), System.Drawing.Image)
        Me.btnSelect_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelect_Acs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSelect_Acs.Location = New System.Drawing.Point(438, 41)
        Me.btnSelect_Acs.Name = "btnSelect_Acs"
        Me.btnSelect_Acs.Size = New System.Drawing.Size(150, 34)
        Me.btnSelect_Acs.TabIndex = 17
        Me.btnSelect_Acs.Text = "選択(&S)"
        Me.ToolTip1.SetToolTip(Me.btnSelect_Acs, "一覧で選択されているデータを選択状態にします。")
        '
        'lblDeviceList_Acs
        '
        Me.lblDeviceList_Acs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDeviceList_Acs.Location = New System.Drawing.Point(5, 8)
        Me.lblDeviceList_Acs.Name = "lblDeviceList_Acs"
        Me.lblDeviceList_Acs.Size = New System.Drawing.Size(300, 19)
        Me.lblDeviceList_Acs.TabIndex = 15
        Me.lblDeviceList_Acs.Text = "登録装置一覧(&L):"
        Me.lblDeviceList_Acs.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lstDevice
        '
        Me.lstDevice.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstDevice.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstDevice.Location = New System.Drawing.Point(5, 30)
        Me.lstDevice.Name = "lstDevice"
        Me.lstDevice.Size = New System.Drawing.Size(427, 281)
        Me.lstDevice.TabIndex = 16
        Me.lstDevice.UseCompatibleStateImageBehavior = False
        '
        'btnUnselect_Acs
        '
        Me.btnUnselect_Acs.Image = CType(resources.GetObject("btnUnselect_Acs.Image"), System.Drawing.Image)
        Me.btnUnselect_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUnselect_Acs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnUnselect_Acs.Location = New System.Drawing.Point(438, 81)
        Me.btnUnselect_Acs.Name = "btnUnselect_Acs"
        Me.btnUnselect_Acs.Size = New System.Drawing.Size(150, 34)
        Me.btnUnselect_Acs.TabIndex = 19
        Me.btnUnselect_Acs.Text = "解除(&U)"
        Me.ToolTip1.SetToolTip(Me.btnUnselect_Acs, "選択状態を解除します。")
        '
        'lblListCount
        '
        Me.lblListCount.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblListCount.Location = New System.Drawing.Point(310, 4)
        Me.lblListCount.Name = "lblListCount"
        Me.lblListCount.Size = New System.Drawing.Size(122, 23)
        Me.lblListCount.TabIndex = 20
        Me.lblListCount.Text = "0 / 30"
        Me.lblListCount.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'SelectSourceDevicePanel
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.lblListCount)
        Me.Controls.Add(Me.btnUnselect_Acs)
        Me.Controls.Add(Me.btnChangePassword_AcsD)
        Me.Controls.Add(Me.btnSelect_Acs)
        Me.Controls.Add(Me.lblDeviceList_Acs)
        Me.Controls.Add(Me.lstDevice)
        Me.Name = "SelectSourceDevicePanel"
        Me.Size = New System.Drawing.Size(594, 319)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnChangePassword_AcsD As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnSelect_Acs As System.Windows.Forms.Button
    Friend WithEvents lblDeviceList_Acs As System.Windows.Forms.Label
    Friend WithEvents lstDevice As System.Windows.Forms.ListView
    Friend WithEvents btnUnselect_Acs As System.Windows.Forms.Button
    Friend WithEvents lblListCount As System.Windows.Forms.Label

End Class
End Namespace
