Option Strict On
Option Explicit On 

Namespace GUI.Setting.Authentication.UserControl
Partial Public Class UCtlIconListAuth
    Inherits System.Windows.Forms.UserControl

End Class
End Namespace
