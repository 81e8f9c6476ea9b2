Imports DRADEVIO.PSA.OpenAPI.service
Imports System.Xml
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.WELRATIX.OpenAPI.SOAP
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
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.dradevio.com/Header/OpenAPI-1-0")> _
        Public AppReqHeader As DRADEVIO.WELRATIX.OpenAPI.Header.AppReqHeader
    End Class
    ''' <summary>
    ''' 요청에 대한 응답의 soapBody
    ''' </summary>
    Public Class soapBody
        <System.Xml.Serialization.XmlElementAttribute("AppReqGetBoxInfoDetails", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetBoxInfoDetails), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetDeviceInfo", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetDeviceInfo), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetProgramKey", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetProgramKey), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqDeleteProgramKey", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqDeleteProgramKey), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetProgramKeyStructure", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetProgramKeyStructure), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqDeleteGroupAbbr", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqDeleteGroupAbbr), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqSetGroupAbbr", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqSetGroupAbbr), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetGroupAbbr", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetGroupAbbr), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqDeleteAbbr", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqDeleteAbbr), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqSetAbbr", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqSetAbbr), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetAbbr", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetAbbr), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetAbbrStructure", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetAbbrStructure), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqSetUserAuthSetting", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqSetUserAuthSetting), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetAuthSetting", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetAuthSetting), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqSetAuthSetting", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqSetAuthSetting), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetSupportMessage", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetSupportMessage), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqSetAdminPassword", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqSetAdminPassword), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqDeleteUserAuthSetting", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqDeleteUserAuthSetting), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetAuthCapability", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetAuthCapability), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqSetTrackCounter", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqSetTrackCounter), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetAuthCounter", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetAuthCounter), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetCounterInfo", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetCounterInfo), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqDeleteTrack", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqDeleteTrack), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqConfirmTrack", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqConfirmTrack), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqClearTrackCounter", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqClearTrackCounter), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqClearAuthCounter", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqClearAuthCounter), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqSetAuthCounter", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqSetAuthCounter), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetTrackCounterInfo", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetTrackCounterInfo), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqSetTrackSetting", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqSetTrackSetting), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqChangeUserAuthPassword", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqChangeUserAuthPassword), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetTrackSetting", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetTrackSetting), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetEmptyBoxID", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetEmptyBoxID), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqConfirmBoxPassword", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqConfirmBoxPassword), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetUserAuthSetting", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetUserAuthSetting), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetBoxJobList", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetBoxJobList), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetDeviceStatus", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetDeviceStatus), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqChangeBoxOwner", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqChangeBoxOwner), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqChangeBoxMode", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqChangeBoxMode), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqDeleteBox", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqDeleteBox), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqCreateBox", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqCreateBox), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetOpenApiVersion", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetOpenApiVersion), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqInitConnect", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqInitConnect), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqConfirmConnect", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqConfirmConnect), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqConfirmAdmin", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqConfirmAdmin), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqConfirmUserAuth", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqConfirmUserAuth), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetDeviceStatusDetail", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetDeviceStatusDetail), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetDeviceCapability", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetDeviceCapability), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetBoxList", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetBoxList), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqSetProgramKey", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqSetProgramKey), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqEnterPreHeat", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqEnterPreHeat), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqExitPreHeat", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqExitPreHeat), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqExitDeviceLock", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqExitDeviceLock), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqEnterDeviceLock", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqEnterDeviceLock), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetDevicePermanentSetting", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetDevicePermanentSetting), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqSetDeviceInfoDetail", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqSetDeviceInfoDetail), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqSetDevicePermanentSetting", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqSetDevicePermanentSetting), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0"), _
            System.Xml.Serialization.XmlElementAttribute("AppReqGetDeviceInfoDetail", GetType(DRADEVIO.WELRATIX.OpenAPI.service.CAppReqGetDeviceInfoDetail), [Namespace]:="http://www.dradevio.com/service/OpenAPI-1-0")> _
            Public OpenAPIMethod As Object
    End Class

End Class
End Namespace
