

/*
 * Converts a V421 address book into V711 entries in three ways. CreateCollection builds a new
 * collection of filtered entries, MoveCollection overwrites chosen slots of an existing V711
 * collection, and Convert copies every entry by reflection. The first two share IsEnableSendMode
 * as the filter and ConvertItem as the field-by-field copier. ConvertItem builds a new entry when
 * handed null and otherwise writes into the one it is given. Convert takes its own path through
 * SetDefault and CTransferByReflection and never calls ConvertItem; all members are static and
 * keep no state between calls.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V421toV711.Address
{
    using DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address;
    using DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;


public class CAbbr
{


    /// <summary>
    /// Builds a new V711 collection holding a converted copy of each source entry that
    /// IsEnableSendMode accepts, in source order; an empty source gives an empty collection. With
    /// three sources where the second has send mode SipFax, the result has two entries, from
    /// sources 0 and 2.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection sourceList)
    {
        DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection();

        foreach (DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr source in sourceList)
        {
            if ((IsEnableSendMode(source)))
            {
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr refNull1 = null;
                // refNull1 is null on every pass, so ConvertItem allocates a fresh entry, and that
                // returned object is what gets added.
                destList.Add(ConvertItem(source, ref refNull1));
            }
        }

        return destList;
    }

    /// <summary>
    /// Overwrites in place the V711 slots from intStartIndex onward whose flag is Modified or
    /// Deleted. The new data comes from source entries whose V421 flag is Appended, Registered or
    /// Modified and whose send mode passes IsEnableSendMode, paired with the slots in order.
    /// Returns how many slots were written; destList itself is never reassigned, only its items
    /// change.
    /// </summary>
    public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection destList, int intStartIndex)
    {
        int i = default(int);
        int j = default(int);
        int[] indexs = null;
        j = 0;
        // j counts the slots collected in indexs, and intDestIndex counts the slots already
        // written and is the return value.
        int intDestIndex = 0;

            // Nothing is changed, and 0 is returned, when intStartIndex is past Count - 1. With
            // Count 6 and intStartIndex 6, no slot is searched.
            if ((intStartIndex <= destList.Count - 1))
            {
                // First pass. Example: flags [Registered, Modified, Appended, Deleted] with
                // intStartIndex 1 give indexs [1, 3] and j 2; position 2 is skipped because
                // Appended is not collected here.
                for (i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            // indexs starts as null; Array.Resize creates it with one element on
                            // the first hit and grows it by one each time after.
                            System.Array.Resize(ref indexs, j + 1);
                            indexs[j] = i;
                            j += 1;
                        break;
                    }
                }

                // Qualifying source entries fill the collected positions in order. In the example,
                // two qualifying entries overwrite positions 2 and 4, and 2 is returned. Qualifying
                // entries beyond the collected positions are not written.
                if ((j > 0))
                {
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr source in sourceList)
                    {
                        // If the source runs out first, slots not reached stay as they were and
                        // the result is below j.
                        if (intDestIndex >= j) break;
                        // Continuing the example, source entries [Registered, Deleted, Modified
                        // with send mode SipFax, Appended] write source 0 into position 1 and
                        // source 3 into position 3, so 2 is returned; a Deleted source entry never
                        // qualifies.
                        switch (source.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified:

                                if ((IsEnableSendMode(source)))
                                {
                                    { var refItem = destList[indexs[intDestIndex]]; ConvertItem(source, ref refItem); destList[indexs[intDestIndex]] = refItem; }
                                    // Counted only after the slot at indexs[intDestIndex] has been
                                    // rewritten through ConvertItem on the existing object, whose
                                    // properties not assigned there keep their previous values;
                                    // the slot's EditFlag becomes the flag mapped from the source.
                                    intDestIndex += 1;
                                }
                            break;
                        }
                    }
                }

            }



        // Never exceeds j.
        return intDestIndex;
    }


    /// <summary>
    /// Rejects entries whose send mode is NotRegistered, GroupAbbr or SipFax and accepts every
    /// other value WhatIsMySendMode returns.
    /// </summary>
    private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr source)
    {
        switch (source.WhatIsMySendMode())
        {
            case DataObjectV421.Device.Common.CEnumDefine.SendModeType.NotRegistered:
            case DataObjectV421.Device.Common.CEnumDefine.SendModeType.GroupAbbr:
            case DataObjectV421.Device.Common.CEnumDefine.SendModeType.SipFax:
                return false;
                break;
            default:
                return true;
            break;
        }
    }

    /// <summary>
    /// Copies a V421 entry into a V711 entry field by field. When dest is null a new entry is
    /// created and handed back through ref; otherwise the given entry is written into, so
    /// properties not assigned here keep their old values. Nested objects under SendConfiguration
    /// and FaxConfiguration are written into, not created, so a null one on either side throws
    /// NullReferenceException partway through, before EditFlag is set.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr dest)
    {

        if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr(); }

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is always replaced by a new object, so an existing slot's earlier
            // licence settings are dropped; only ReferPossibleLevel comes from the source, while
            // UseReferLicence is fixed to "Level" and ReferGroupNo to "0" for every entry.
            dest.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CReferLicence();

            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

                dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
                    dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                        dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
                    dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                    dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
                dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
                    dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
                        dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
                        dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                        dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                        dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                        dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
                        dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                        dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
                        dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
                        dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

                        // The SIP fax number and, below, GroupAbbrNo are copied for every
                        // converted entry; IsEnableSendMode keeps entries whose own send mode is
                        // SipFax or GroupAbbr out of CreateCollection and MoveCollection, but
                        // Convert applies no such filter.
                        dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
                        dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                        dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
                        dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                        dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                        dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                        dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                        dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                        dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                        dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

                    dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                    dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
                    dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                    dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                    dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                    // CertSize and CertData are copied separately and neither is derived from the
                    // other, so they agree in dest only if they agreed in the source.
                    dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                    dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;


                dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
                    dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
                        dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                        dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
                    dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                    dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                    dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
                    // ECM-OFF is kept only together with V34-OFF: while V34 stays on, ECM is
                    // switched back on. Source ECM-OFF true with V34-OFF false gives dest ECM-OFF
                    // false; with both true, both stay true; with ECM-OFF false nothing changes.
                    // The test reads dest, so the two copies above must come first.
                    if ((!dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF) && dest.FaxConfiguration.FaxCommonMode.IsEcmOFF)
                    {
                        dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = false;
                    }
                        dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                        dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

                    dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
                    dest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
                    dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                    dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
                    dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                    dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                    dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
                        dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
                            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
                    dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                    dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

                        // IfaxCapability is assigned as it is, while the five resolution values
                        // below are turned from strings into Booleans through ChengeBoolean.
                        dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
                            // A resolution string other than empty, "true" or "false" in any case
                            // makes ChengeBoolean throw FormatException, leaving dest partly
                            // filled with its EditFlag not yet updated.
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;


            // Set last, from the V421 flag mapped to the V711 enum by Common.CCommon.GetEditFlag;
            // this replaces a rewritten slot's earlier flag with the one mapped from the source.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);


        // CreateCollection uses this return value; MoveCollection reads the entry back from its
        // ref variable instead.
        return dest;

    }

    /// <summary>
    /// An empty string gives false; anything else is parsed by Convert.ToBoolean, which returns
    /// false for null and throws FormatException for text other than "true" or "false" in any case.
    /// It has the same logic as CCommon.ChengeBoolean in the V40 converter.
    /// </summary>
    private static bool ChengeBoolean(string strParam)
    {

        if (strParam == "")
        {
            return false;
        }
        else
        {
            return System.Convert.ToBoolean(strParam);
        }

    }

    /// <summary>
    /// Converts every source entry through Convert(source), in source order, with no send-mode or
    /// edit-flag filter, so entries CreateCollection would drop are included and the result gets
    /// one Add per source entry.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection sourceList)
    {
        DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection();

        foreach (DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr source in sourceList)
        {
            destList.Add(Convert(source));
        }

        return destList;
    }

    public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr source)
    {
        DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr();

        // Runs before the transfer, so wherever the transfer writes a property, its value replaces
        // the one SetDefault gave.
        dest.SetDefault(true);

        // obj refers to the same object as dest, and the method returns dest, so only changes made
        // to that object reach the result; an object Transfer might place in obj instead would be
        // dropped.
        object obj = dest;
        // The PropToProp copy is done by CTransferByReflection; ConvertItem is not called, so its
        // fixed ReferLicence values and its ECM-OFF rule are not applied by this method.
        CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToProp);

        // Assigned after the transfer so it overrides whatever the transfer left in EditFlag; the
        // V421 and V711 flags are separate enum types and are mapped through GetEditFlag.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

        return dest;

    }

}

}
