Namespace GUI.Setting.Auth.UserControl
''' <summary>
''' Only loads imgAuthSetting; callers choose image positions themselves.
''' </summary>
Public Class UCtlIconListAuth

#Region "Constructor"

    ''' <summary>
    ''' Default Constructor
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

End Class
End Namespace
