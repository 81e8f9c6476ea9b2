/*
 * Declares scanner detail values that XmlSerializer reads and writes by member name. They are
 * numbered 0 to 10 in declaration order, with Ready as 0 and therefore the default, and
 * Unidentified as 10.
 */
namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyDeviceStatus2
{
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum EnumScannerDetail {
        
        Ready,
        
        IrWarning,
        
        RemovePaperOnPlaten,
        
        AdfJamTurnOver,
        
        AdfJamFeed,
        
        AdfJamTransfer,
        
        AdfJamExit,
        
        AdfUnsetFeed,
        
        AdfUnsetTransfer,
        
        ScannerFatal,
        
        Unidentified,
    }
}
