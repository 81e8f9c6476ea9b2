' Holds one Status flag, serialized as an unqualified Status element that is False by default.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    Public Class CKeyCounterStatus  '3.4.1
        <XmlElement(ElementName:="Status", Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Status As Boolean
    End Class
End Namespace
