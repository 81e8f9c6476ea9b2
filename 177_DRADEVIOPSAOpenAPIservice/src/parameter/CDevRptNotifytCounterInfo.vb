' Declares an empty class with no fields, so XML serialization writes it as an element with no
' content.
Imports System.Xml.Serialization

Namespace parameter

Public Class CDevRptNotifytCounterInfo

End Class
End Namespace
