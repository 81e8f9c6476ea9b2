' Carries one RequestItem string, bound to an explicitly named unqualified element.
Imports System.Xml.Serialization

Public Class CAppReqGetDeviceInfo

    <XmlElement(ElementName:="RequestItem", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public RequestItem As String

End Class
