/*
 * Holds the same names as EnumSendMode minus UniversalSend, in a different order: Ifax is 4 here
 * but 1 there, and None is 8 here against 12. Map between the two by name, never by integer cast,
 * and only the XmlType attribute is applied.
 */
namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyJobStatus
{
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum EnumSubSendMode {
        
        Fax,
        
        Email,
        
        Ftp,
        
        Smb,
        
        Ifax,
        
        Box,
        
        Abbr,
        
        GroupAbbr,
        
        None,
        
        SipFax,
        
        IPAddressFax,
        
        WebDav,
        
        Unidentified,
    }
}
