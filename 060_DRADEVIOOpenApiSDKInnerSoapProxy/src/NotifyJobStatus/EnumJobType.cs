/*
 * Declares job type values serialized by member name, with Scan as 0 and the default. Only the
 * XmlType attribute is applied, which is all XmlSerializer needs.
 */
namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyJobStatus
{
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum EnumJobType {
        
        Scan,
        
        Print,
        
        Copy,
        
        FaxSend,
        
        FaxReceive,
        
        EmailReceive,
        
        Twain,
        
        Send,
        
        /// <summary>
        /// Unknown (8) and Unidentified (9) are separate members with separate XML names.
        /// </summary>
        Unknown,
        
        Unidentified,
    }
}
