/*
 * Declares trace status values serialized by member name. Deleted (0, the default) and TimeOut (1)
 * come first, then the NotifyJobStatus.EnumStatus names in the same order, each shifted up by two.
 * For example, End is 3 here but 1 there, so a cast between the types lands on the wrong member.
 */
namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyJobTraceStatus
{
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum EnumTraceStatus {
        
        Deleted,
        
        TimeOut,
        
        Create,
        
        End,
        
        Scanning,
        
        PauseScanning,
        
        PauseDividedScanning,
        
        ErrorScanning,
        
        Printing,
        
        PausePrinting,
        
        WaitPrinting,
        
        ErrorPrinting,
        
        PendPrinting,
        
        MemorySaving,
        
        Receiving,
        
        Sending,
        
        WaitSending,
        
        Dialing,
        
        TimerWaitSending,
        
        WaitRedialing,
        
        Deleting,
        
        /// <summary>
        /// Unidentified is 21, two above its counterpart in the job EnumStatus.
        /// </summary>
        Unidentified,
    }
}
