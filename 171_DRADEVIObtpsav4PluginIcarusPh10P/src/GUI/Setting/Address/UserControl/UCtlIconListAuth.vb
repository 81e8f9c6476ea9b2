' Declares an empty user control with no members or behaviour.
Namespace GUI.Setting.Address.UserControl
Public Class UCtlIconListAuth
    Inherits System.Windows.Forms.UserControl
End Class
End Namespace
