namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyDevicePartsStatus.FeedTray {
    using System.Xml.Serialization;

    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum EnumFeedDirection {
        
        /// <remarks/>
        Unknown,
        
        /// <remarks/>
        Sef,
        
        /// <remarks/>
        Lef,
        
        /// <remarks/>
        Unidentified,
    }
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum EnumName {
        
        /// <remarks/>
        Manual,
        
        /// <remarks/>
        Tray1,
        
        /// <remarks/>
        Tray2,
        
        /// <remarks/>
        Tray3,
        
        /// <remarks/>
        Tray4,
        
        /// <remarks/>
        Tray5,
        
        /// <remarks/>
        PaperInputTray1,
        
        /// <remarks/>
        PaperInputTray2,
        
        /// <remarks/>
        Unidentified,
    }
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum EnumOnOff {
        
        /// <remarks/>
        On,
        
        /// <remarks/>
        Off,
        
        /// <remarks/>
        Unidentified,
    }
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum EnumPaperStatus {
        
        /// <remarks/>
        Ready,
        
        /// <remarks/>
        NearEmpty,
        
        /// <remarks/>
        Empty,
        
        /// <remarks/>
        Unidentified,
    }
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum EnumPaperType {
        
        /// <remarks/>
        PlainPaper,
        
        /// <remarks/>
        Envelope,
        
        /// <remarks/>
        Ohp,
        
        /// <remarks/>
        LetterHead,
        
        /// <remarks/>
        Special1,
        
        /// <remarks/>
        NotDuplex1,
        
        /// <remarks/>
        ThickPaper1,
        
        /// <remarks/>
        ThickPaper2,
        
        /// <remarks/>
        ThickPaper3,
        
        /// <remarks/>
        ThickPaper4,
        
        /// <remarks/>
        ThickPaper1Plus,
        
        /// <remarks/>
        ThickPaper1Feed2ndSidedPaper,
        
        /// <remarks/>
        ThickPaper1PlusFeed2ndSidedPaper,
        
        /// <remarks/>
        ThickPaper2Feed2ndSidedPaper,
        
        /// <remarks/>
        ThickPaper3Feed2ndSidedPaper,
        
        /// <remarks/>
        ThickPaper4Feed2ndSidedPaper,
        
        /// <remarks/>
        PlainPaperFeed2ndSidedPaper,
        
        /// <remarks/>
        Color,
        
        /// <remarks/>
        DoNotCare,
        
        /// <remarks/>
        Unidentified,
    }
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum EnumSizeCode {
        
        /// <remarks/>
        A3,
        
        /// <remarks/>
        B4,
        
        /// <remarks/>
        A4,
        
        /// <remarks/>
        B5,
        
        /// <remarks/>
        A5,
        
        /// <remarks/>
        B6,
        
        /// <remarks/>
        A6,
        
        /// <remarks/>
        Fls1,
        
        /// <remarks/>
        Fls2,
        
        /// <remarks/>
        Fls3,
        
        /// <remarks/>
        Fls4,
        
        /// <remarks/>
        Fls6,
        
        /// <remarks/>
        In11x17,
        
        /// <remarks/>
        In8_1_2x14,
        
        /// <remarks/>
        In8_1_2x11,
        
        /// <remarks/>
        In7_1_4x10_1_2,
        
        /// <remarks/>
        In5_1_2x8_1_2,
        
        /// <remarks/>
        JapanesePostCard,
        
        /// <remarks/>
        PostCard4x6,
        
        /// <remarks/>
        A3Wide,
        
        /// <remarks/>
        A4Wide,
        
        /// <remarks/>
        A5Wide,
        
        /// <remarks/>
        B4Wide,
        
        /// <remarks/>
        B5Wide,
        
        /// <remarks/>
        In11x17Wide,
        
        /// <remarks/>
        In8_1_2x11Wide,
        
        /// <remarks/>
        In5_1_2x8_1_2Wide,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("8K_3")]
        Item8K_3,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("16K_3")]
        Item16K_3,
        
        /// <remarks/>
        In4x6,
        
        /// <remarks/>
        EnvB5,
        
        /// <remarks/>
        EnvCom10,
        
        /// <remarks/>
        EnvC5,
        
        /// <remarks/>
        EnvDL,
        
        /// <remarks/>
        EnvMonarch,
        
        /// <remarks/>
        In12x18,
        
        /// <remarks/>
        In12_1_4x18,
        
        /// <remarks/>
        Custom,
        
        /// <remarks/>
        Unknown,
        
        /// <remarks/>
        Unidentified,
    }
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum EnumType {
        
        /// <remarks/>
        None,
        
        /// <remarks/>
        Fix,
        
        /// <remarks/>
        Universal,
        
        /// <remarks/>
        Mpc,
        
        /// <remarks/>
        Lcc,
        
        /// <remarks/>
        Lct,
        
        /// <remarks/>
        MultiManual,
        
        /// <remarks/>
        SingleManual,
        
        /// <remarks/>
        Unidentified,
    }
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum TypeDevRptNotifyDevicePartsStatusRequestItem {
        
        /// <remarks/>
        FeedTray,
        
        /// <remarks/>
        Unidentified,
    }
}
