namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyPreDisconnect {
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public partial class TypeDevRptNotifyDisconnect2 {
    }
}
