' Wraps a CreateTime object that is created with each instance.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

    Public Class CJobTime
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public CreateTime As New CTime

    End Class
End Namespace
