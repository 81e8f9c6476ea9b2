' Holds IPP printer settings as XML-serializable fields. Flags and strings are written as
' same-named elements, and two lists are created empty with each instance, so callers can add URIs
' and operations directly.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    Public Class CIpp  'version 3.4.1
        <XmlElement(ElementName:="Enable", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean
        <XmlElement(ElementName:="PrinterName", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public PrinterName As String
        <XmlElement(ElementName:="Location", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Location As String
        <XmlElement(ElementName:="Info", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Info As String
        <XmlElement(ElementName:="AcceptingJob", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public AcceptingJob As Boolean
        ''' <summary>
        ''' Written as a PrinterUriList wrapper holding one PrinterUri element per CPrinterUri item.
        ''' </summary>
        <XmlArrayItem(elementname:="PrinterUri", Type:=GetType(CPrinterUri), Form:=Schema.XmlSchemaForm.Unqualified)> _
        <XmlArrayAttribute(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public PrinterUriList As New CPrinterUriCollection()
        ''' <summary>
        ''' Written as an OperationList wrapper whose children are Operation elements.
        ''' </summary>
        <XmlArrayAttribute(Form:=Schema.XmlSchemaForm.Unqualified)> _
        <XmlArrayItem(elementname:="Operation", Type:=GetType(COperation), Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public OperationList As New COperationCollection()

    End Class
End Namespace
