' Holds one group abbreviation entry as XML-serializable public fields. No ElementName is given,
' so each element takes its field's own name, and renaming a field changes the XML.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    Public Class CGroupAbbr  'version 3.3
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Entry As Boolean
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public GroupAbbrNo As String
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Name As String
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public SendGroup As String
        ''' <summary>
        ''' Serialized as an AbbrNoList wrapper with one AbbrNo element per string; a Nothing array
        ''' writes no wrapper.
        ''' </summary>
        <XmlArrayItem(elementname:="AbbrNo", Type:=GetType(String), Form:=Schema.XmlSchemaForm.Unqualified)> _
        <XmlArrayAttribute(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public AbbrNoList() As String

    End Class
End Namespace
