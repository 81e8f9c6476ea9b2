namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyCounterInfo {
    using System.Xml.Serialization;

    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum CopyCounterType {
        
        /// <remarks/>
        BwTotal,
        
        /// <remarks/>
        FullColorTotal,
        
        /// <remarks/>
        MonoColorTotal,
        
        /// <remarks/>
        BiColorTotal,
        
        /// <remarks/>
        Total,
        
        /// <remarks/>
        BwLarge,
        
        /// <remarks/>
        FullColorLarge,
        
        /// <remarks/>
        MonoColorLarge,
        
        /// <remarks/>
        BiColorLarge,
        
        /// <remarks/>
        Unidentified,
    }
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum PrintCounterType {
        
        /// <remarks/>
        BwTotal,
        
        /// <remarks/>
        FullColorTotal,
        
        /// <remarks/>
        BiColorTotal,
        
        /// <remarks/>
        Total,
        
        /// <remarks/>
        BwLarge,
        
        /// <remarks/>
        FullColorLarge,
        
        /// <remarks/>
        BiColorLarge,
        
        /// <remarks/>
        Unidentified,
    }
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum ScanFaxCounterType {
        
        /// <remarks/>
        DocumentReadTotal,
        
        /// <remarks/>
        DocumentReadLarge,
        
        /// <remarks/>
        FaxReceive,
        
        /// <remarks/>
        FaxSend,
        
        /// <remarks/>
        PrintTotal,
        
        /// <remarks/>
        PrintLarge,
        
        /// <remarks/>
        FaxPrintTotal,
        
        /// <remarks/>
        ScanPrintBwTotal,
        
        /// <remarks/>
        ScanPrintColorTotal,
        
        /// <remarks/>
        ScanPrintBwLarge,
        
        /// <remarks/>
        ScanPrintColorLarge,
        
        /// <remarks/>
        Unidentified,
    }
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum TotalCounterType {
        
        /// <remarks/>
        Total,
        
        /// <remarks/>
        DuplexTotal,
        
        /// <remarks/>
        Document,
        
        /// <remarks/>
        Paper,
        
        /// <remarks/>
        TotalLarge,
        
        /// <remarks/>
        Unidentified,
    }
}
