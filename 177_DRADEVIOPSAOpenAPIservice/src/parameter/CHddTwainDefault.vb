' Holds a single Enable flag, serialized as an unqualified Enable element that is False by
' default.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    Public Class CHddTwainDefault
        <XmlElement(ElementName:="Enable", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean

    End Class
End Namespace
