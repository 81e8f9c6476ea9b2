' Pairs a Long job type with a detail string; element names follow the field names because none
' are set.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    Public Class CKindOfJob  'PLREGW
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public JobType As Long

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public JobDetail As String
    End Class
End Namespace
