/*
 * Declares input-side job status values serialized by member name. Idle is 0 and the default,
 * Receiving and ReceivingDone are 6 and 7, and Unidentified is 8.
 */
namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyJobStatus
{
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum EnumInputStatus {
        
        Idle,
        
        Scanning,
        
        ScanningPause,
        
        ScanningPauseWithError,
        
        ScanningDone,
        
        ScanningPauseWithDivide,
        
        Receiving,
        
        ReceivingDone,
        
        Unidentified,
    }
}
