Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter


    ''' <summary>
    ''' Class CEmailInfo
    ''' </summary>
    Public Class CEmailInfo

        ''' <summary>
        ''' The No of Subject.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public SubjectNo As String

        ''' <summary>
        ''' The content No of mail.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ContentNo As String

    End Class

End Namespace
