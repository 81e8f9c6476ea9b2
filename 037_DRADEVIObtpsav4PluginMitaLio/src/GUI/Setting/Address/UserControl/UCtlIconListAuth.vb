Namespace GUI.Setting.Authentication.UserControl
    ''' <summary>
    ''' Holds only the designer-built 16x16 authentication-setting icon list.
    ''' </summary>
    Public Class UCtlIconListAuth
        Inherits System.Windows.Forms.UserControl

        Public Sub New()
            InitializeComponent()
        End Sub

    End Class
End Namespace
