namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyDevicePartsStatus.KeyDevice {
    using System.Xml.Serialization;

    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum EnumType {
        
        /// <remarks/>
        KeyCounter,
        
        /// <remarks/>
        ExternalManagementDevice,
        
        /// <remarks/>
        Vendor,
        
        /// <remarks/>
        ExternalManagementDeviceKM,
        
        /// <remarks/>
        VendorKM,
        
        /// <remarks/>
        PageAccess,
        
        /// <remarks/>
        Unidentified,
    }
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum TypeDevRptNotifyDevicePartsStatusRequestItem {
        
        /// <remarks/>
        KeyDevice,
        
        /// <remarks/>
        Unidentified,
    }
}
