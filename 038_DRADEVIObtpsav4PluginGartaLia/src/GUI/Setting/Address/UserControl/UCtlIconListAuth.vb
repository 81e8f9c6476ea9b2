Namespace GUI.Setting.Address.UserControl
''' <summary>
''' This class is empty; its 16x16 authentication icons live in the designer part.
''' </summary>
Public Class UCtlIconListAuth

End Class
End Namespace
