Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter


    ''' <summary>
    ''' Class CEmailInfoAbbr
    ''' </summary>
    Public Class CEmailInfoAbbr


        ''' <summary>
        ''' The No of Subject.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public SubjectTitleNo As String


        ''' <summary>
        ''' The content No of mail.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ContentNo As String

    End Class

End Namespace
