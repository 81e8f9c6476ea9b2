Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

''' <summary>
''' compression
''' </summary>
Public Class CCompression

    ''' <summary>
    ''' Mh
    ''' </summary>
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Mh As Boolean

    ''' <summary>
    ''' Mr
    ''' </summary>
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Mr As Boolean

    ''' <summary>
    ''' Mmr
    ''' </summary>
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Mmr As Boolean

    ''' <summary>
    ''' Jbig
    ''' </summary>
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Jbig As Boolean

End Class
End Namespace
