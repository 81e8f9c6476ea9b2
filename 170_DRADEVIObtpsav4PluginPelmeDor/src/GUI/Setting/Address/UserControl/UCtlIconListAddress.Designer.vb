Option Strict On
Option Explicit On
Namespace GUI.Setting.Address.UserControl
Partial Class UCtlIconListAddress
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
    Friend WithEvents imgSendMode As System.Windows.Forms.ImageList
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCtlIconListAddress))
        Me.imgSendMode = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'imgSendMode
        '
        Me.imgSendMode.ImageStream = CType(resources.GetObject("imgSendMode.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgSendMode.TransparentColor = System.Drawing.Color.Transparent
        '
        'UCtlIconListAddress
        '
        Me.Name = "UCtlIconListAddress"
        Me.Size = New System.Drawing.Size(52, 36)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
