/*
 * Declares send mode values serialized by member name, numbered 0 to 13. Fax is 0 and the default,
 * while None (12) is an explicit member distinct from that default.
 */
namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyJobStatus
{
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum EnumSendMode {
        
        Fax,
        
        Ifax,
        
        Email,
        
        Ftp,
        
        Smb,
        
        Box,
        
        Abbr,
        
        GroupAbbr,
        
        UniversalSend,
        
        SipFax,
        
        IPAddressFax,
        
        WebDav,
        
        None,
        
        Unidentified,
    }
}
