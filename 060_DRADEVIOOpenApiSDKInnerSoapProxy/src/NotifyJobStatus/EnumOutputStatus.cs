/*
 * Declares output-side job status values serialized by member name, running in declaration order
 * from Idle (0, the default) to Unidentified (8).
 */
namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyJobStatus
{
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum EnumOutputStatus {
        
        Idle,
        
        Waiting,
        
        Printing,
        
        PrintingPause,
        
        PrintingPauseWithError,
        
        PrintingLastPage,
        
        PrintingEnd,
        
        Processing,
        
        Unidentified,
    }
}
