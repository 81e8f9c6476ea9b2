/*
 * Declares job detail values serialized by member name, numbered 0 to 36 in declaration order.
 * Every name except OtherError and Unidentified starts with Caution or Error, but the two prefixes
 * alternate in the numbering: ErrorPaperEmpty is 3 and CautionStapleOver is 13. The prefix
 * therefore has to be read from the name, not inferred from a numeric range.
 */
namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyJobStatus
{
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum EnumJobDetail {
        
        /// <summary>
        /// CautionDocReturnNum1 is 0, so default(EnumJobDetail) reads as this caution rather than
        /// as "no detail".
        /// </summary>
        CautionDocReturnNum1,
        
        CautionApsNoPaper,
        
        CautionPaperEmpty,
        
        ErrorPaperEmpty,
        
        ErrorDupPaperError,
        
        ErrorDocSizeDetectErrorAms,
        
        ErrorDocSizeDetectErrorAps,
        
        ErrorDocSizeDetectErrorOthers,
        
        ErrorDocSizeDetectErrorScan,
        
        ErrorPrintPaperError,
        
        ErrorAmsMagError,
        
        ErrorDocReturnNum2,
        
        ErrorStapleEmpty,
        
        CautionStapleOver,
        
        /// <summary>
        /// The _S suffix is part of the XML name and must appear in incoming text exactly.
        /// </summary>
        CautionStapleWidthMix_S,
        
        CautionStaplePaperSizeError,
        
        CautionSaddlePaperSizeError,
        
        CautionPunchPaperSizeError,
        
        CautionStapleDirectionError,
        
        CautionPunchDirectionError,
        
        ErrorOutOfMoney1,
        
        ErrorOutOfMoney2,
        
        ErrorFullColorTrackTotalLimit,
        
        ErrorBlackTrackTotalLimit,
        
        ErrorTrackTotalLimit,
        
        ErrorFullColorUserTotalLimit,
        
        ErrorBlackUserTotalLimit,
        
        ErrorUserTotalLimit,
        
        ErrorPunchScrapsFullUser,
        
        ErrorPunchScrapsFullService,
        
        ErrorBinOver,
        
        ErrorApsNoPaperSize,
        
        ErrorSetAdfDocReq,
        
        ErrorBoxOver,
        
        ErrorBoxDocumentOver,
        
        /// <summary>
        /// OtherError (35) and Unidentified (36) are distinct members, and the XML must name one of
        /// them literally.
        /// </summary>
        OtherError,
        
        Unidentified,
    }
}
