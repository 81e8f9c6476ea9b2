Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

''' <summary>
''' Current Paper
''' </summary>
Public Class CCurrentPaper

    ''' <summary>
    ''' Paper Size
    ''' </summary>
    <XmlElement(ElementName:="Size", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Size As CSize = New CSize

    ''' <summary>
    ''' The media. For details, please refer to the media type enumeration
    ''' </summary>
    <XmlElement(ElementName:="MediaType", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public MediaType As String

    ''' <summary>
    ''' Is it for wide printing
    ''' </summary>
    <XmlElement(ElementName:="Wide", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Wide As Boolean

    ''' <summary>
    ''' Whether to use reverse side
    ''' </summary>
    <XmlElement(ElementName:="SecondSide", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public SecondSide As Boolean

    ''' <summary>
    ''' Media weight
    ''' </summary>
    <XmlElement(ElementName:="MediaWeight", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public MediaWeight As String

    ''' <summary>
    ''' Paper color
    ''' </summary>
    <XmlElement(ElementName:="MediaColor", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public MediaColor As String

    ''' <summary>
    ''' Info of media used.
    ''' </summary>
    <XmlElement(ElementName:="MediaIndex", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public MediaIndex As String

    ''' <summary>
    ''' Hole punch
    ''' </summary>
    <XmlElement(ElementName:="MediaHole", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public MediaHole As Boolean

End Class
End Namespace
