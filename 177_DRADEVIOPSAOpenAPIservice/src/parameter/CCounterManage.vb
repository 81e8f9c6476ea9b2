Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

''' <summary>
''' Counter Manage
''' </summary>
Public Class CCounterManage

    ''' <summary>
    ''' Whether manage the copy counter
    ''' </summary>
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public CopyCount As Boolean

    ''' <summary>
    ''' Whether manage the print counter
    ''' </summary>
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public PrintCount As Boolean

    ''' <summary>
    ''' Whether manage the scan counter
    ''' </summary>
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public ScanCount As Boolean

    ''' <summary>
    ''' Whether manage the Fax send counter
    ''' </summary>
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public FaxSendCount As Boolean
End Class
End Namespace
