' Clears authentication counters behind an administrator password. AllItem is a Boolean, so it is
' always serialized, as false when unset; unset strings are omitted.
Imports System.Xml.Serialization

Public Class CAppReqClearAuthCounter
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
   Public AdminPassword As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AllItem As Boolean
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AuthUserType As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AuthNo As String
End Class
