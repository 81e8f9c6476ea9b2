''' <summary>
''' Request with no fields; its SoapType namespace matters only under SOAP encoding.
''' </summary>
<Xml.Serialization.SoapType(Namespace:="http://www.dradevio.com/service/OpenAPI-1-0")> _
Public Class CAppReqEnterPreHeat

End Class
