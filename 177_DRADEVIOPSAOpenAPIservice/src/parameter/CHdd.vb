' Reports whether a disk is installed and its Long capacity, both serialized as unqualified
' elements of the same names.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    Public Class CHdd
        <XmlElement(ElementName:="Installed", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Installed As Boolean
        <XmlElement(ElementName:="Capacity", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Capacity As Long

    End Class
End Namespace
