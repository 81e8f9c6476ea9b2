' XML SetErrorInfo entry pairing an ID with an error code, both written as unqualified child
' elements.
Imports System.Xml.Serialization

Namespace Utility.Message

    <XmlType(TypeName:="SetErrorInfo")> _
    Public Class CSetErrorInfo
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public ID As String
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public SetErrorCode As String
    End Class
End Namespace
