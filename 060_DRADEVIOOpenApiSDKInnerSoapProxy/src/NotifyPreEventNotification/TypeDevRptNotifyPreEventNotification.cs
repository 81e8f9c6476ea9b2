namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyPreEventNotification {
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public partial class TypeDevRptNotifyPreEventNotification {
    }
}
