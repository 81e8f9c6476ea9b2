/*
 * Declares fax status values serialized by member name, numbered 0 to 18 with CalledStart as the
 * default. Dialing here is 2 but EnumFaxJobStatus.Dialing is 4, and Receiving is 10 here against 1
 * there, so convert between the two by name, never by casting integers.
 */
namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyJobStatus
{
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum EnumFaxStatus {
        
        CalledStart,
        
        CallingStart,
        
        Dialing,
        
        Connected,
        
        RemoteID,
        
        TxStart,
        
        Xmting,
        
        PollTxStart,
        
        PageInfo,
        
        RxStart,
        
        Receiving,
        
        PollRxStart,
        
        TxPageEnd,
        
        RxPageEnd,
        
        TurnAround,
        
        CallingCancel,
        
        CommEnd,
        
        NumOfJournalRecords,
        
        Unidentified,
    }
}
