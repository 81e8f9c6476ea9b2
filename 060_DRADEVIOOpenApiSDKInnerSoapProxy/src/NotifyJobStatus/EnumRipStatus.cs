/*
 * Declares status values serialized by member name. Idle is 0 and the default, and Unidentified is
 * 6.
 */
namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyJobStatus
{
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum EnumRipStatus {
        
        Idle,
        
        Wait,
        
        Exec,
        
        Stop,
        
        EjectWait,
        
        ChangeEmu,
        
        Unidentified,
    }
}
