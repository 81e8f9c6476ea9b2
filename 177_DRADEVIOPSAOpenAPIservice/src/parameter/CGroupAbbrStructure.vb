' Carries one Integer, MaxGroupAbbr, serialized as an unqualified element of the same name.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    Public Class CGroupAbbrStructure  'version 3.3
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public MaxGroupAbbr As Integer
    End Class
End Namespace
