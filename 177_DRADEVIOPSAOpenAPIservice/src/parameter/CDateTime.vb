Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
''' <summary>
''' DateTime
''' </summary>
Public Class CDateTime

    ''' <summary>
    ''' The year information
    ''' </summary>
    <XmlElement(ElementName:="Year", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Year As Integer

    ''' <summary>
    ''' The month information
    ''' </summary>
    <XmlElement(ElementName:="Month", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Month As Integer

    ''' <summary>
    ''' The day information
    ''' </summary>
    <XmlElement(ElementName:="Day", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Day As Integer

    ''' <summary>
    ''' The hour information
    ''' </summary>
    <XmlElement(ElementName:="Hour", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Hour As Integer

    ''' <summary>
    ''' The minute information
    ''' </summary>
    <XmlElement(ElementName:="Minute", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Minute As Integer

    ''' <summary>
    ''' The second information
    ''' </summary>
    <XmlElement(ElementName:="Second", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Second As Integer

    ''' <summary>
    ''' The time zone information
    ''' </summary>
    <XmlElement(ElementName:="TimeZone", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public TimeZone As String
End Class

End Namespace
