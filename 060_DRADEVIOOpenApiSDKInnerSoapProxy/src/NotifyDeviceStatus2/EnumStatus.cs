/*
 * Declares device status values serialized by member name. Attention, not Ready, is 0 and so the
 * default, while Ready is 6 and Unidentified is 7.
 */
namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyDeviceStatus2
{
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum EnumStatus {
        
        /// <summary>
        /// NotifyJobStatus also declares an EnumStatus with different members, so code importing
        /// both namespaces must qualify which one it means.
        /// </summary>
        Attention,
        
        Caution,
        
        Error1,
        
        Error2,
        
        Fatal,
        
        NotReady,
        
        Ready,
        
        Unidentified,
    }
}
