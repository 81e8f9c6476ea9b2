' XML ResultInfo record of an outcome code with error details, its child elements written without
' a namespace prefix. Result defaults to Success, the zero value.
Imports System.Xml.Serialization

Namespace Utility.Message

    <XmlType(TypeName:="ResultInfo")> _
    Public Class CResultInfo
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Result As ResultEnum
        <XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public FileErrorCode As String
        ''' <summary>
        ''' The list is written as a SetErrorList wrapper holding one SetErrorInfo element per
        ''' entry. A Nothing array writes no wrapper at all.
        ''' </summary>
        <XmlArray(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        <XmlArrayItem("SetErrorInfo", GetType(CSetErrorInfo), Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public SetErrorList() As CSetErrorInfo


        Public Enum ResultEnum
            Success = 0
            FileError = 1
            SetError = 2
        End Enum
    End Class
End Namespace
