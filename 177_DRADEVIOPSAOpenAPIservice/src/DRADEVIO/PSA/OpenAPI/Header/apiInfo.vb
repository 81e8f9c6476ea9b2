' Defines the XML shapes of the custom SOAP request and response headers. AppReqHeader and
' AppResHeader derive from SoapHeader and each embeds a Version object. The XmlType and XmlRoot
' attributes put all three types in one shared namespace, while their child elements are written
' unqualified.
Imports DRADEVIO.PSA.OpenAPI.service
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Namespace Global.DRADEVIO.PSA.OpenAPI.Header

    ''' <summary>
    ''' Request header. Its constructor fills Version with "1" and "0", so a newly created header
    ''' carries those two strings until a caller overwrites them.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.dradevio.com/Header/OpenAPI-1-0"), _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.dradevio.com/Header/OpenAPI-1-0", IsNullable:=False)> _
    Public Class AppReqHeader
        Inherits System.Web.Services.Protocols.SoapHeader

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public ApplicationID As Long

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public UserName As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Password As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Version As New Version

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public AppManagementID As Long

        ''' <summary>
        ''' Follows the XmlSerializer Specified convention. AppManagementID is written only when
        ''' this flag is True, and the flag is set True on reading when that element is present.
        ''' XmlIgnore keeps the flag itself out of the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public AppManagementIDSpecified As Boolean

        Public Sub New()
            Me.Version.Major = "1"
            Me.Version.Minor = "0"
        End Sub
    End Class

    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.dradevio.com/Header/OpenAPI-1-0"), _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.dradevio.com/Header/OpenAPI-1-0", IsNullable:=False)> _
    Public Class AppResHeader
        Inherits System.Web.Services.Protocols.SoapHeader

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public ApplicationID As Long

        ''' <summary>
        ''' Unlike in the request header, nothing here sets Major or Minor, so both stay Nothing
        ''' until assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Version As New Version

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public AppManagementID As Long

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public AppManagementIDSpecified As Boolean
    End Class

    ''' <summary>
    ''' Holds the version as two strings rather than numbers. XmlSerializer omits a Major or Minor
    ''' that is left as Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.dradevio.com/Header/OpenAPI-1-0")> _
    Public Class Version

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Major As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Minor As String

    End Class

End Namespace
