Namespace Wizard.user
    Partial Class LoadUserDataResult
        Inherits System.Windows.Forms.UserControl

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub
        Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
        Friend WithEvents lblListCount As System.Windows.Forms.Label
        Friend WithEvents ltvDeviceList As System.Windows.Forms.ListView
        Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
        Friend WithEvents ObserverTimer As System.Windows.Forms.Timer
        Friend WithEvents lblDeviceList_Acs As System.Windows.Forms.Label

        Private components As System.ComponentModel.IContainer

        ''' <summary>
        ''' The device list with its label and count, as the track wizard's load page lays them out;
        ''' the four state images (waiting, reading, read, failed) are blank squares.
        ''' </summary>
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
            Me.ltvDeviceList = New System.Windows.Forms.ListView()
            Me.lblListCount = New System.Windows.Forms.Label()
            Me.lblDeviceList_Acs = New System.Windows.Forms.Label()
            Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
            Me.ObserverTimer = New System.Windows.Forms.Timer(Me.components)
            Me.SuspendLayout()
            Me.lblDeviceList_Acs.Location = New System.Drawing.Point(8, 8)
            Me.lblDeviceList_Acs.Size = New System.Drawing.Size(300, 16)
            Me.lblDeviceList_Acs.Name = "lblDeviceList_Acs"
            Me.ltvDeviceList.Location = New System.Drawing.Point(8, 28)
            Me.ltvDeviceList.Size = New System.Drawing.Size(560, 300)
            Me.ltvDeviceList.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
            Me.ltvDeviceList.Name = "ltvDeviceList"
            Me.ltvDeviceList.UseCompatibleStateImageBehavior = False
            Me.lblListCount.Location = New System.Drawing.Point(8, 334)
            Me.lblListCount.Size = New System.Drawing.Size(300, 16)
            Me.lblListCount.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
            Me.lblListCount.Name = "lblListCount"
            Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
            For index As Integer = 0 To 3
                Me.ImageList1.Images.Add(New System.Drawing.Bitmap(16, 16))
            Next
            Me.ObserverTimer.Interval = 1000
            Me.Controls.Add(Me.lblDeviceList_Acs)
            Me.Controls.Add(Me.lblListCount)
            Me.Controls.Add(Me.ltvDeviceList)
            Me.Name = "LoadUserDataResult"
            Me.Size = New System.Drawing.Size(576, 356)
            Me.ResumeLayout(False)
        End Sub

    End Class
End Namespace
