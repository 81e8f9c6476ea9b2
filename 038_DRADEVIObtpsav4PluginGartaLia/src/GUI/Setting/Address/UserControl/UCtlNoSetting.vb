Namespace GUI.Setting.Address.UserControl
    ''' <summary>The page of a program key with no destination: it only says so.</summary>
    Public Class UCtlNoSetting
        Inherits System.Windows.Forms.UserControl

        Friend lblNoSetting As New Label With {.Name = "lblNoSetting", .Text = "No destination is set.", .Left = 8, .Top = 8, .AutoSize = True}

        Public Sub New()
            Me.Controls.Add(lblNoSetting)
        End Sub

    End Class
End Namespace
