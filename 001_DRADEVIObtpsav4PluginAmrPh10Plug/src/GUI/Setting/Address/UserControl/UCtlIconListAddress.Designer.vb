Namespace GUI.Setting.Address.UserControl
Partial Class UCtlIconListAddress
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents imgSendMode As System.Windows.Forms.ImageList

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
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
