' Pairs a counter name with a Long count, serialized as Name and Count elements; Count is 0 until
' set.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    Public Class CJamCounterInfo  'version 3.4.1
        <XmlElement(ElementName:="Name", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Name As String

        <XmlElement(ElementName:="Count", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Count As Long

    End Class
End Namespace
