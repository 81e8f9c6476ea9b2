' Holds an Enable flag and a Send object that is created with the instance, serialized as Enable
' and Send elements.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    Public Class CIfaxSetting  'version 3.3
        <XmlElement(ElementName:="Enable", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean
        <XmlElement(ElementName:="Send", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Send As New CSend
    End Class
End Namespace
