namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyDevicePartsStatus.OutputTray {
    using System.Xml.Serialization;

    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum EnumStatus {
        
        /// <remarks/>
        Ready,
        
        /// <remarks/>
        RemaindPaper,
        
        /// <remarks/>
        Overflow,
        
        /// <remarks/>
        Unidentified,
    }
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum EnumType {
        
        /// <remarks/>
        Main,
        
        /// <remarks/>
        Sub1,
        
        /// <remarks/>
        Sub2,
        
        /// <remarks/>
        Booklet,
        
        /// <remarks/>
        Unidentified,
    }
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum TypeDevRptNotifyDevicePartsStatusRequestItem {
        
        /// <remarks/>
        OutputTray,
        
        /// <remarks/>
        Unidentified,
    }
}
