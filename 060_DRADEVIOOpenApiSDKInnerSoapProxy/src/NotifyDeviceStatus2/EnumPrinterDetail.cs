/*
 * Declares printer detail values that XmlSerializer reads and writes as their member names, with
 * the schema type placed in the XML namespace set by the attribute below. No member has an
 * explicit value, so the numbers run 0 to 95 in declaration order: Ready is 0 and Unidentified is
 * 95. Incoming XML text has to match a member name exactly, including case, or XmlSerializer
 * rejects it with an InvalidOperationException.
 */
namespace DRADEVIO.OpenApiSDK.Inner.Soap.Proxy.NotifyDeviceStatus2
{
    /// <summary>
    /// SerializableAttribute only affects runtime (non-XML) serialization. XmlSerializer relies on
    /// the XmlType attribute and on the member names.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.dradevio.com/service/OpenAPI-3-2")]
    public enum EnumPrinterDetail {
        
        /// <summary>
        /// Ready is 0, so an unset field or default(EnumPrinterDetail) reads as Ready rather than
        /// as an unknown state.
        /// </summary>
        Ready,
        
        UsedTonerNearFull,
        
        PaperNearEmptyTray1,
        
        PaperNearEmptyTray2,
        
        PaperNearEmptyTray3,
        
        PaperNearEmptyTray4,
        
        PaperNearEmptyTray5,
        
        PrtWarning,
        
        IuNearLifeCyan,
        
        IuNearLifeMagenta,
        
        IuNearLifeYellow,
        
        IuNearLifeBlack,
        
        TonerNearEmptyCyan,
        
        TonerNearEmptyMagenta,
        
        TonerNearEmptyYellow,
        
        TonerNearEmptyBlack,
        
        /// <summary>
        /// Members of one family are not grouped by number: TonerEmptyCyan is 16 while
        /// TonerEmptyStopCyan is 62, so numeric range checks cannot pick out all toner or all tray
        /// members.
        /// </summary>
        TonerEmptyCyan,
        
        TonerEmptyMagenta,
        
        TonerEmptyYellow,
        
        TonerEmptyBlack,
        
        FuserUnitNearLife,
        
        TranRollerUnitNearLife,
        
        TranBeltUnitNearLife,
        
        OzonFilterNearLife,
        
        PunchScrapFullUser,
        
        PunchScrapFullService,
        
        StapleEmpty,
        
        StapleEmpty2,
        
        ModemPower,
        
        ControllerPower1,
        
        /// <summary>
        /// The underscore belongs to the serialized name, so the XML text must read PmCounterOver_A
        /// exactly.
        /// </summary>
        PmCounterOver_A,
        
        TonerCartridgeUnsetCyan,
        
        TonerCartridgeUnsetMagenta,
        
        TonerCartridgeUnsetYellow,
        
        TonerCartridgeUnsetBlack,
        
        PrinterDoorTonerCartridge,
        
        SmokeFilterUnitLife,
        
        PaperEmptyManual,
        
        PaperEmptyTray1,
        
        PaperEmptyTray2,
        
        PaperEmptyTray3,
        
        PaperEmptyTray4,
        
        PaperEmptyTray5,
        
        HddFull,
        
        BoxAccessCheckError,
        
        PrinterJamFeedTray1,
        
        PrinterJamFeedTray2,
        
        PrinterJamFeedTray3,
        
        PrinterJamFeedTray4,
        
        PrinterJamFeedTrayManual,
        
        PrinterJamFeedTray5,
        
        PrinterJamFeedTrayDuplex,
        
        PrinterJamVTransfer,
        
        PrinterJam2ndTransfer,
        
        PrinterJamPaperEject,
        
        PrinterJamDuplexTransfer,
        
        PrinterJamTransTray5,
        
        PrinterJamHTransTray3Tray4,
        
        PrinterJamMRollerTray3Tray4,
        
        PrinterJamFns,
        
        TonerEmptyStopYellow,
        
        TonerEmptyStopMagenta,
        
        TonerEmptyStopCyan,
        
        TonerEmptyStopBlack,
        
        SizeChanged,
        
        KindChanged,
        
        ControllerPower2,
        
        PrinterUnsetTray5,
        
        PrinterUnsetFront,
        
        PrinterUnsetTrans,
        
        PrinterUnsetManual,
        
        PrinterUnsetLccHTrans,
        
        PrinterUnsetRight,
        
        PrinterUnsetDuplex,
        
        PrinterUnsetOptionTransfer,
        
        /// <summary>
        /// Unset (75) is a member of its own, separate from every PrinterUnset member and from
        /// Unidentified.
        /// </summary>
        Unset,
        
        IuLifeYellow,
        
        IuLifeMagenta,
        
        IuLifeCyan,
        
        IuLifeBlack,
        
        FuserUnitLife,
        
        IuUnsetYellow,
        
        IuUnsetMagenta,
        
        IuUnsetCyan,
        
        IuUnsetBlack,
        
        IuMissetYellow,
        
        IuMissetMagenta,
        
        IuMissetCyan,
        
        IuMissetBlack,
        
        UsedTonerBottleFull,
        
        RemovePaperOnFinisherTray,
        
        TransRollerUnitLifeService,
        
        OzonFilterLifeService,
        
        TransBeltUnitLife,
        
        /// <summary>
        /// Inserting a member anywhere above Unidentified changes the numbers of all later members,
        /// including Unidentified. Stored or compared integers then point at other members, while
        /// the XML names stay the same.
        /// </summary>
        PrinterFatal,
        
        /// <summary>
        /// Unidentified is an ordinary named member. XmlSerializer produces it only from the
        /// literal text Unidentified and does not map unknown names to it.
        /// </summary>
        Unidentified,
    }
}
