' Exposes the control's imgAuthSetting image list to callers through the read-only Items property.
Namespace GUI.Setting.Auth.UserControl
Public Class UCtlIconListAuth

#Region "Properties"
    Public ReadOnly Property Items() As ImageList
        Get
            Return imgAuthSetting
        End Get
    End Property

#End Region

End Class
End Namespace
