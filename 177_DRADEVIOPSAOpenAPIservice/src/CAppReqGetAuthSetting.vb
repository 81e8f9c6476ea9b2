' Request with no fields, declared with a SOAP type namespace.
Imports System.Xml.Serialization

<SoapType(Namespace:="http://www.dradevio.com/service/OpenAPI-1-0")> _
Public Class CAppReqGetAuthSetting

End Class
