' XML-serializable holder for one AuthKey value, written as the OperatorInfo type.
Imports System.Xml.Serialization

Namespace Utility.Message

    <XmlType(TypeName:="OperatorInfo")> _
    Public Class COperatorInfo
        Public AuthKey As String
    End Class
End Namespace
