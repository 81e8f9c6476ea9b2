Namespace FindDeviceWithSNMP.Progress
Partial Class FCommonWizard
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(352, 213)
        Me.Name = "FCommonWizard"
        Me.ShowInTaskbar = False

    End Sub

End Class
End Namespace
