' Pairs a physical and a protocol description, both created with the instance and serialized as
' Physical and Protocol elements.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    Public Class CInterface
        <XmlElement(ElementName:="Physical", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Physical As New CPhysical
        <XmlElement(ElementName:="Protocol", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Protocol As New CProtocol

    End Class

End Namespace
