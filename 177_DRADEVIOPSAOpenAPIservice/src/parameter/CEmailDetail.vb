Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

    ''' <summary>
    ''' Both numbers are Integer here, unlike CEmailInfo's String fields, so non-numeric text fails
    ''' deserialization.
    ''' </summary>
    Public Class CEmailDetail

        ''' <summary>
        ''' The No of Subject.
        ''' </summary>
        <XmlElement(ElementName:="SubjectNo", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public SubjectNo As Integer

        ''' <summary>
        ''' The content No of mail.
        ''' </summary>
        <XmlElement(ElementName:="ContentNo", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ContentNo As Integer

    End Class

End Namespace
