' Holds an Enable flag and a port list. PortList is a fresh empty CPortCollection on each new
' instance and is written as a PortList wrapper of Port elements.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    Public Class CHttp
        <XmlElement(ElementName:="Enable", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean
        <XmlArrayAttribute(Form:=Schema.XmlSchemaForm.Unqualified)> _
        <XmlArrayItem(elementname:="Port", Type:=GetType(CPort), Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public PortList As New CPortCollection()

    End Class
End Namespace
