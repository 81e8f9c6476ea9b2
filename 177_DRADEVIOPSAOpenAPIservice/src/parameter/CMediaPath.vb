' Maps a media path to XML with a Simplex and a DuplexMode child element. Both are created with
' the object, so a fresh instance serializes both children and can be read without null checks.
Option Explicit On
Option Strict On

Imports DRADEVIO.PSA.OpenAPI.service.parameter.base
Imports System
Namespace parameter
    Public Class CMediaPath
        ''' <summary>media path: simplex information.</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Simplex", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Simplex As CSimplex = New CSimplex()
        ''' <summary>media path: duplex information</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="DuplexMode", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public DuplexMode As CDuplexMode = New CDuplexMode()
    End Class
End Namespace
