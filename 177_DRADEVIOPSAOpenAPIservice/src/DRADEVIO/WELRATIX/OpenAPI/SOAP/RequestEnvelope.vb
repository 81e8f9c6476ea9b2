' Models the outgoing SOAP request document: an Envelope root holding a Header with the
' application request header and a Body holding exactly one operation element. XmlSerializer turns
' an instance into XML, or back, by using the attributes here to map element names and namespaces.
' The operation is carried as an untyped object, so the element name written into the Body is
' chosen by the runtime type of that object. Header and Body are created inline, so a new envelope
' always has both containers, and callers only need to fill AppReqHeader and OpenAPIMethod.
Imports DRADEVIO.PSA.OpenAPI.service
Imports System.Xml
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.WELRATIX.OpenAPI.SOAP
''' <summary>
''' The XmlRoot attribute fixes the root element name to Envelope in the SOAP envelope namespace,
''' whatever the class is called. IsNullable False means a null envelope is not written as an
''' element marked nil. The XmlType attribute gives the same name for type mapping.
''' </summary>
<XmlRoot([Namespace]:="http://schemas.xmlsoap.org/soap/envelope/", IsNullable:=False, ElementName:="Envelope"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.xmlsoap.org/soap/envelope/", TypeName:="Envelope")> _
Public Class RequestEnvelope

    ''' <summary>
    ''' soapHeader
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://schemas.xmlsoap.org/soap/envelope/")> _
    Public Header As soapHeader = New soapHeader

    ''' <summary>
    ''' Soap Body
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://schemas.xmlsoap.org/soap/envelope/")> _
    Public Body As soapBody = New soapBody
    ''' <summary>
    ''' soapHeader
    ''' </summary>
    Public Class soapHeader
        ''' <summary>
        ''' AppReqHeader is qualified with the OpenAPI header namespace rather than the envelope
        ''' namespace, so it appears as a namespaced child of the SOAP Header. It starts as Nothing,
        ''' and XmlSerializer leaves a null member out, so the Header element is written empty
        ''' unless this field is set.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.dradevio.com/Header/OpenAPI-1-0")> _
        Public AppReqHeader As DRADEVIO.PSA.OpenAPI.Header.AppReqHeader
    End Class
    ''' <summary>
    ''' 요청에 대한 응답의 soapBody
    ''' </summary>
    Public Class soapBody
        ''' <summary>
        ''' Each attribute pairs one element name with one request class. On serialization,
        ''' XmlSerializer picks the element name that matches the runtime type of OpenAPIMethod; for
        ''' example, a CAppReqGetBoxList instance is written as an AppReqGetBoxList element in the
        ''' service namespace. On deserialization, the element name selects the class to create.
        ''' Each element name is its class name without the leading C. A type that is not listed
        ''' makes serialization throw InvalidOperationException, so a new operation needs its own
        ''' attribute line here. Because the field holds one object, the Body carries only one
        ''' operation.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("AppReqGetBoxInfoDetails", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetBoxInfoDetails), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetDeviceInfo", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetDeviceInfo), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetProgramKey", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetProgramKey), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqDeleteProgramKey", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqDeleteProgramKey), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetProgramKeyStructure", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetProgramKeyStructure), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqDeleteGroupAbbr", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqDeleteGroupAbbr), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqSetGroupAbbr", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqSetGroupAbbr), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetGroupAbbr", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetGroupAbbr), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqDeleteAbbr", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqDeleteAbbr), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqSetAbbr", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqSetAbbr), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetAbbr", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetAbbr), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetAbbrStructure", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetAbbrStructure), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqSetUserAuthSetting", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqSetUserAuthSetting), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetAuthSetting", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetAuthSetting), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqSetAuthSetting", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqSetAuthSetting), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetSupportMessage", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetSupportMessage), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqSetAdminPassword", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqSetAdminPassword), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqDeleteUserAuthSetting", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqDeleteUserAuthSetting), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetAuthCapability", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetAuthCapability), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqSetTrackCounter", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqSetTrackCounter), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetAuthCounter", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetAuthCounter), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetCounterInfo", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetCounterInfo), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqDeleteTrack", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqDeleteTrack), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqConfirmTrack", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqConfirmTrack), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqClearTrackCounter", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqClearTrackCounter), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqClearAuthCounter", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqClearAuthCounter), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqSetAuthCounter", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqSetAuthCounter), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetTrackCounterInfo", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetTrackCounterInfo), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqSetTrackSetting", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqSetTrackSetting), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqChangeUserAuthPassword", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqChangeUserAuthPassword), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetTrackSetting", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetTrackSetting), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetEmptyBoxID", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetEmptyBoxID), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqConfirmBoxPassword", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqConfirmBoxPassword), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetUserAuthSetting", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetUserAuthSetting), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetBoxJobList", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetBoxJobList), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetDeviceStatus", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetDeviceStatus), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqChangeBoxOwner", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqChangeBoxOwner), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqChangeBoxMode", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqChangeBoxMode), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqDeleteBox", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqDeleteBox), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqCreateBox", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqCreateBox), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetOpenApiVersion", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetOpenApiVersion), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqInitConnect", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqInitConnect), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqConfirmConnect", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqConfirmConnect), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqConfirmAdmin", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqConfirmAdmin), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqConfirmUserAuth", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqConfirmUserAuth), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetDeviceStatusDetail", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetDeviceStatusDetail), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetDeviceCapability", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetDeviceCapability), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetBoxList", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetBoxList), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqSetProgramKey", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqSetProgramKey), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqEnterPreHeat", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqEnterPreHeat), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqExitPreHeat", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqExitPreHeat), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqExitDeviceLock", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqExitDeviceLock), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqEnterDeviceLock", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqEnterDeviceLock), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetDevicePermanentSetting", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetDevicePermanentSetting), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqSetDeviceInfoDetail", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqSetDeviceInfoDetail), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqSetDevicePermanentSetting", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqSetDevicePermanentSetting), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetDeviceInfoDetail", GetType(DRADEVIO.PSA.OpenAPI.service.CAppReqGetDeviceInfoDetail), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0")> _
            Public OpenAPIMethod As Object
    End Class

End Class
End Namespace
