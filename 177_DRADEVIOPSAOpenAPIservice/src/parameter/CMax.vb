' Holds an Integer X and Y pair, both 0 by default and written as X and Y elements.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    Public Class CMax
        <XmlElement(ElementName:="X", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public X As Integer
        <XmlElement(ElementName:="Y", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Y As Integer
    End Class
End Namespace
