Namespace GUI.Setting.Address.UserControl
''' <summary>
''' The icons themselves sit in imgAuthSetting. No index constants are defined here.
''' </summary>
Public Class UCtlIconListAuth

End Class
End Namespace
