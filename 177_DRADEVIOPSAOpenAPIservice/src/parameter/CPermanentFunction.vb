' Groups five setting blocks into one XML-serializable object: Real TWAIN and HDD TWAIN defaults,
' scan to email, scan to box, and IFAX. Every member is created with New at construction, so
' XmlSerializer writes all five child elements even when nothing was filled in. A deserialized
' instance keeps the empty default for any element the XML leaves out.
Option Explicit On
Option Strict On

Imports DRADEVIO.PSA.OpenAPI.service.parameter.base
Imports System

Namespace parameter
    Public Class CPermanentFunction
        ''' <summary>Real TWAIN default information</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="RealTwainDefault", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public RealTwainDefault As New CRealTwainDefault()
        ''' <summary>HDD TWAIN default information</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="HddTwainDefault", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public HddTwainDefault As New CHddTwainDefault()
        ''' <summary>Scan to Email setting.</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="ScanToEmailSetting", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public ScanToEmailSetting As New CScanToEmailSetting()
        ''' <summary>Scan to Box setting.</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="ScanToBoxSetting", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public ScanToBoxSetting As New CScanToBoxSetting()
        ''' <summary>IFAX freely setting.</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="IfaxSetting", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public IfaxSetting As New CIfaxSetting()
    End Class
End Namespace
