' Holds Flatbed and Adf details as unqualified XML child elements. Each is constructed together
' with the parent, so on a fresh instance both are already usable objects that callers can fill in
' directly.
Option Explicit On
Option Strict On

Imports DRADEVIO.PSA.OpenAPI.service.parameter.base
Imports System
Namespace parameter
    Public Class COdh
        '----------------------------------------
        ' Public Members
        '----------------------------------------
        ''' <summary>Flatbed information</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Flatbed", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Flatbed As CFlatbed = New CFlatbed()
        ''' <summary>ADF/RADF information</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Adf", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Adf As CAdfDetail = New CAdfDetail()
    End Class
End Namespace
