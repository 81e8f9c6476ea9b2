Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
''' <summary>
''' DocumentCoverStatus
''' </summary>
Public Class CDocumentCoverStatus

    ''' <summary>
    ''' Status of Document Cover Status
    ''' </summary>
    <XmlElement(ElementName:="Status", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Status As Boolean

End Class
End Namespace
