' Groups a capability flag with three nested capability objects, each created with the instance so
' none is Nothing when first serialized. Elements take the field names because no ElementName is
' given.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    Public Class CIfax  'version 3.4.1
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public IfaxCapability As Boolean
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public ResolutionCapability As New CResolutionCapability
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public PaperCapability As New CPaperCapability
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Compression As New CCompression
    End Class
End Namespace
