Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

''' <summary>
''' DefaultFunctionLimit
''' </summary>
Public Class CDefaultFunctionLimit
    ''' <summary>
    ''' Whether enable the print function
    ''' </summary>
    <XmlElement(ElementName:="Print", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public EnablePrint As Boolean
    ''' <summary>
    ''' Whether enable the Scan function
    ''' </summary>
    <XmlElement(ElementName:="Scan", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public EnableScan As Boolean
    ''' <summary>
    ''' Whether enable the copy function
    ''' </summary>
    <XmlElement(ElementName:="Copy", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public EnableCopy As Boolean
    ''' <summary>
    ''' Whether enable the fax function
    ''' </summary>
    <XmlElement(ElementName:="Fax", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public EnableFaxSend As Boolean
    ''' <summary>
    ''' Whether enable the box function
    ''' </summary>
    <XmlElement(ElementName:="Box", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public EnableBox As Boolean
End Class
End Namespace
