Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

    ''' <summary>
    ''' ToMailAddress is written as the element To, not under its own name.
    ''' </summary>
    Public Class CEmail

        ''' <summary>
        ''' The address of receiver.
        ''' </summary>
        <XmlElement(ElementName:="To", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ToMailAddress As String

    End Class

End Namespace
