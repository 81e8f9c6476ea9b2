' Pairs a counter name with a Long count, written as Name and Count elements.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    Public Class CLifeCounterInfo
        <XmlElement(ElementName:="Name", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Name As String
        <XmlElement(ElementName:="Count", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Count As Long
    End Class
End Namespace
