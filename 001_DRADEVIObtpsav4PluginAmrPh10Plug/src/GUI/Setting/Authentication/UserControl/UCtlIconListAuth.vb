Namespace GUI.Setting.Authentication.UserControl
''' <summary>
''' Adds nothing beyond the designer image list, which callers reach as Friend imgAuthSetting.
''' </summary>
Public Class UCtlIconListAuth

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
End Namespace
