Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
''' <summary>
''' Counter Information
''' </summary>
Public Class CCounterInfo
    ''' <summary>
    ''' BW Counter
    ''' </summary>
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public BwCounter As Long

    ''' <summary>
    ''' Fullcolor Counter
    ''' </summary>
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public FullColorCounter As Long

    ''' <summary>
    ''' Mono-color Counter
    ''' </summary>
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public MonoColorCounter As Long

    ''' <summary>
    ''' Bi-color Counter
    ''' </summary>
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public BiColorCounter As Long

    ''' <summary>
    ''' Duplex Counter
    ''' </summary>
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public DuplexCounter As Long

    ''' <summary>
    ''' Total Counter
    ''' </summary>
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public TotalCounter As Long

    ''' <summary>
    ''' Large Size Counter Info
    ''' </summary>
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public LargeSizeCounterInfo As CLargeSizeCounterInfo = New CLargeSizeCounterInfo
End Class
End Namespace
