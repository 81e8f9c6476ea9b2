Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
''' <summary>
''' DocumentSizeStatus
''' </summary>
Public Class CDocumentSizeStatus

    ''' <summary>
    ''' Whether detect Document Size Status
    ''' </summary>
    <XmlElement(ElementName:="SizeDetect", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public SizeDetect As Boolean

    ''' <summary>
    ''' Document Size Code
    ''' </summary>
    <XmlElement(ElementName:="SizeCode", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public SizeCode As String

End Class
End Namespace
