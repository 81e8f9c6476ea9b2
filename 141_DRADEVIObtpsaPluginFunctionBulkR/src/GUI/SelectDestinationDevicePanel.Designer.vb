Namespace GUI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectDestinationDevicePanel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectDestinationDevicePanel))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnDelete_Acs = New System.Windows.Forms.Button()
        Me.btnDetail_Acs = New System.Windows.Forms.Button()
        Me.btnSelect_Acs = New System.Windows.Forms.Button()
        Me.lblListCount = New System.Windows.Forms.Label()
        Me.ctmUnselect = New System.Windows.Forms.MenuItem()
        Me.ctmSearch = New System.Windows.Forms.MenuItem()
        Me.lblCertList = New System.Windows.Forms.Label()
        Me.ctmSelect = New System.Windows.Forms.MenuItem()
        Me.ctmDataList = New System.Windows.Forms.ContextMenu()
        Me.ltvDeviceList = New System.Windows.Forms.ListView()
        Me.imgSendMode = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'btnDelete_Acs
        '
        Me.btnDelete_Acs.Image = CType(resources.GetObject("btnDelete_Acs.Image"), System.Drawing.Image)
        Me.btnDelete_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete_Acs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDelete_Acs.Location = New System.Drawing.Point(439, 139)
        Me.btnDelete_Acs.Name = "btnDelete_Acs"
        Me.btnDelete_Acs.Size = New System.Drawing.Size(150, 34)
        Me.btnDelete_Acs.TabIndex = 14
        Me.btnDelete_Acs.Text = "削除(&F)..."
        Me.ToolTip1.SetToolTip(Me.btnDelete_Acs, "メンテナンス対象データを検索します。")
        '
        'btnDetail_Acs
        '
        Me.btnDetail_Acs.Image = CType(resources.GetObject("btnDetail_Acs.Image"), System.Drawing.Image)
        Me.btnDetail_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDetail_Acs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDetail_Acs.Location = New System.Drawing.Point(439, 80)
        Me.btnDetail_Acs.Name = "btnDetail_Acs"
        Me.btnDetail_Acs.Size = New System.Drawing.Size(150, 34)
        Me.btnDetail_Acs.TabIndex = 10
        Me.btnDetail_Acs.Text = "詳細(&U)"
        Me.ToolTip1.SetToolTip(Me.btnDetail_Acs, "選択状態を解除します。")
        '
        'btnSelect_Acs
        '
        Me.btnSelect_Acs.Image = CType(resources.GetObject("btnSelect_Acs.Image"), System.Drawing.Image)
        Me.btnSelect_Acs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelect_Acs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSelect_Acs.Location = New System.Drawing.Point(439, 42)
        Me.btnSelect_Acs.Name = "btnSelect_Acs"
        Me.btnSelect_Acs.Size = New System.Drawing.Size(150, 34)
        Me.btnSelect_Acs.TabIndex = 9
        Me.btnSelect_Acs.Text = "追加(&S)"
        Me.ToolTip1.SetToolTip(Me.btnSelect_Acs, "メンテナンス対象データを選択します。")
        '
        'lblListCount
        '
        Me.lblListCount.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblListCount.Location = New System.Drawing.Point(309, 5)
        Me.lblListCount.Name = "lblListCount"
        Me.lblListCount.Size = New System.Drawing.Size(122, 23)
        Me.lblListCount.TabIndex = 12
        Me.lblListCount.Text = "0 / 500"
        Me.lblListCount.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'ctmUnselect
        '
        Me.ctmUnselect.Index = 1
        Me.ctmUnselect.Text = "詳細(&U)"
        '
        'ctmSearch
        '
        Me.ctmSearch.Index = 2
        Me.ctmSearch.Text = "削除(&F)..."
        '
        'lblCertList
        '
        Me.lblCertList.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCertList.Location = New System.Drawing.Point(7, 5)
        Me.lblCertList.Name = "lblCertList"
        Me.lblCertList.Size = New System.Drawing.Size(204, 23)
        Me.lblCertList.TabIndex = 11
        Me.lblCertList.Text = "外部証明書一覧(&A):"
        Me.lblCertList.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'ctmSelect
        '
        Me.ctmSelect.Index = 0
        Me.ctmSelect.Text = "追加(&S)"
        '
        'ctmDataList
        '
        Me.ctmDataList.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctmSelect, Me.ctmUnselect, Me.ctmSearch})
        '
        'ltvDeviceList
        '
        Me.ltvDeviceList.ContextMenu = Me.ctmDataList
        Me.ltvDeviceList.Location = New System.Drawing.Point(5, 33)
        Me.ltvDeviceList.Name = "ltvDeviceList"
        Me.ltvDeviceList.Size = New System.Drawing.Size(426, 280)
        Me.ltvDeviceList.TabIndex = 8
        Me.ltvDeviceList.UseCompatibleStateImageBehavior = False
        '
        'imgSendMode
        '
        Me.imgSendMode.ImageStream = CType(resources.GetObject("imgSendMode.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgSendMode.TransparentColor = System.Drawing.Color.Transparent
        Me.imgSendMode.Images.SetKeyName(0, "")
        Me.imgSendMode.Images.SetKeyName(1, "")
        Me.imgSendMode.Images.SetKeyName(2, "")
        Me.imgSendMode.Images.SetKeyName(3, "")
        '
        'SelectDestinationDevicePanel
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.lblListCount)
        Me.Controls.Add(Me.lblCertList)
        Me.Controls.Add(Me.btnDelete_Acs)
        Me.Controls.Add(Me.btnDetail_Acs)
        Me.Controls.Add(Me.btnSelect_Acs)
        Me.Controls.Add(Me.ltvDeviceList)
        Me.Name = "SelectDestinationDevicePanel"
        Me.Size = New System.Drawing.Size(594, 319)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblListCount As System.Windows.Forms.Label
    Friend WithEvents ctmUnselect As System.Windows.Forms.MenuItem
    Friend WithEvents ctmSearch As System.Windows.Forms.MenuItem
    Friend WithEvents lblCertList As System.Windows.Forms.Label
    Friend WithEvents ctmSelect As System.Windows.Forms.MenuItem
    Friend WithEvents ctmDataList As System.Windows.Forms.ContextMenu
    Friend WithEvents btnDelete_Acs As System.Windows.Forms.Button
    Friend WithEvents btnDetail_Acs As System.Windows.Forms.Button
    Friend WithEvents btnSelect_Acs As System.Windows.Forms.Button
    Friend WithEvents ltvDeviceList As System.Windows.Forms.ListView
    Friend WithEvents imgSendMode As System.Windows.Forms.ImageList

End Class
End Namespace
