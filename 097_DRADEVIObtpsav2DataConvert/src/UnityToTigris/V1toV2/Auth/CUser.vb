' Declares a class with no members, so it holds no state and converts nothing.
Option Strict On
Option Explicit On

Imports PSA = DRADEVIO.PSA

Namespace UnityToTigris.V1toV2.Auth
Public Class CUser

End Class
End Namespace
