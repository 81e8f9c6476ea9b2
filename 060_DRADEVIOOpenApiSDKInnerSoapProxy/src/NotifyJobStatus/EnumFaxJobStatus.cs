/*
 * Declares fax job status values serialized by member name, numbered by declaration order from
 * Idle (0, the default) to Unidentified (7).
 */
namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyJobStatus
{
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum EnumFaxJobStatus {
        
        Idle,
        
        Receiving,
        
        Xmt,
        
        XmtWaiting,
        
        Dialing,
        
        TimerWait,
        
        RedialWait,
        
        Unidentified,
    }
}
