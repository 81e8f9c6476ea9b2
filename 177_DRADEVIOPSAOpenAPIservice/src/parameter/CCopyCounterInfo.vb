Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
''' <summary>
''' Copier Counter Information
''' </summary>
Public Class CCopyCounterInfo

    ''' <summary>
    ''' Total Counter
    ''' </summary>
    <XmlElement(ElementName:="TotalCounter", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public TotalCounter As Long

    ''' <summary>
    ''' BW Counter
    ''' </summary>
    <XmlElement(ElementName:="BwCounter", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public BwCounter As Long

    ''' <summary>
    ''' Fullcolor
    ''' </summary>
    <XmlElement(ElementName:="FullColorCounter", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public FullColorCounter As Long

    ''' <summary>
    ''' BiColor
    ''' </summary>
    <XmlElement(ElementName:="BiColorCounter", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public BiColorCounter As Long

    ''' <summary>
    ''' MonoColor
    ''' </summary>
    <XmlElement(ElementName:="MonoColorCounter", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public MonoColorCounter As Long

    ''' <summary>
    ''' Duplex
    ''' </summary>
    <XmlElement(ElementName:="DuplexCounter", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public DuplexCounter As Long

    ''' <summary>
    ''' Large Size Counter Info
    ''' </summary>
    <XmlElement(ElementName:="LargeSizeCounterInfo", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public LargeSizeCounterInfo As CLargeSizeCounterInfo = New CLargeSizeCounterInfo

End Class
End Namespace
