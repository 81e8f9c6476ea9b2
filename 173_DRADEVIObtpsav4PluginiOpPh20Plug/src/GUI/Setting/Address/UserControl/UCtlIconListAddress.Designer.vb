Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlIconListAddress
    Inherits System.Windows.Forms.UserControl

    'UserControl は構成要素一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents imgSendMode As System.Windows.Forms.ImageList
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(UCtlIconListAddress))
        Me.imgSendMode = New System.Windows.Forms.ImageList(Me.components)
        '
        'imgSendMode
        '
        Me.imgSendMode.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.imgSendMode.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgSendMode.ImageStream = CType(resources.GetObject("imgSendMode.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgSendMode.TransparentColor = System.Drawing.Color.Transparent
        '
        'UCtlIconListAddress
        '
        Me.Name = "UCtlIconListAddress"
        Me.Size = New System.Drawing.Size(52, 36)

    End Sub

End Class
End Namespace
