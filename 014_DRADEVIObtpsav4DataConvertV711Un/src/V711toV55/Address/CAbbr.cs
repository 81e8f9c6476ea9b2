
/*
 * Turns V711 abbreviated-address entries into V55 entries by three routes. CreateCollection and
 * MoveCollection both go through ConvertItem, which copies fields explicitly: CreateCollection
 * builds new V55 objects, and MoveCollection overwrites the objects already in chosen slots of a
 * V55 list. Convert instead fills a defaulted V55 object by reflection. IsEnableSendMode drops
 * entries whose send mode is NotRegistered on the first two routes, while Convert keeps every
 * entry. Every route sets the edit flag last through the V55 CCommon.GetEditFlag, which keeps only
 * Registered, Modified and Appended.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV55.Address
{
    using DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address;
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV55.Common;
    using Parameter = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.Parameter;

/// <summary>
/// Converts V711 speed-dial entries into the V55 model, either into new entries or into existing
/// slots of a V55 list.
/// </summary>
public class CAbbr
{
    /// <summary>
    /// Each source that passes IsEnableSendMode becomes a new V55 entry, appended in sourceList
    /// order. Entries with send mode NotRegistered are dropped, so the result can be shorter than
    /// sourceList. An empty sourceList gives an empty collection.
    /// </summary>
    public static CAbbrCollection CreateCollection(DataObjectV711.Device.Address.CAbbrCollection sourceList)
    {
        CAbbrCollection result = new CAbbrCollection();
        foreach (DataObjectV711.Device.Address.CAbbr source in sourceList)
        {
            // refNull is declared inside the loop body, so every ConvertItem call receives null
            // and allocates a fresh V55 object rather than overwriting the one added on the
            // previous pass.
            if (IsEnableSendMode(source)) { DataObjectV55.Device.Address.CAbbr refNull = null; result.Add(ConvertItem(source, ref refNull)); }
        }
        return result;
    }

    /// <summary>
    /// Works in two passes. First it records, from intStartIndex onward, the indices of destList
    /// slots flagged Appended or Deleted. Then it overwrites those slots in order with sources
    /// flagged Appended, Modified or Deleted that pass IsEnableSendMode, and returns how many slots
    /// were written. For example, flags [Registered, Appended, Deleted, Appended] with start 1 give
    /// keys [1, 2, 3]; with two qualifying sources, slots 1 and 2 are overwritten, slot 3 is
    /// untouched and the result is 2. The list is changed in place through its indexer.
    /// </summary>
    public static int MoveCollection(DataObjectV711.Device.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
    {

        int i = default(int);
        int[] keys = null;
        int count = 0;
        int idx = 0;

        // Nothing is written when the start index is past the last index. For example, with
        // Count 5 a start of 5 returns 0.
        if (intStartIndex > (destList.Count - 1)) { return 0; }

        // keys grows by one element for each match, so its length always equals count and
        // keys[0..count-1] holds ascending slot indices.
        for (i = intStartIndex; i <= destList.Count - 1; i++)
        {
            switch (destList[i].EditFlag)
            {
                case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended:
                case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    System.Array.Resize(ref keys, count + 1);
                    keys[count] = i;
                    count += 1;
                break;
            }
        }

        // When no slot in range is flagged Appended or Deleted, nothing is converted and keys
        // stays null, so this return also keeps the loop below from indexing a null array.
        if (count <= 0) { return 0; }


        // Convertible Add, Update and Delete sources beyond the slots collected
        // are not written.
        foreach (DataObjectV711.Device.Address.CAbbr source in sourceList)
        {
            // Stops once every collected slot has been used, so idx never exceeds count and
            // keys[idx] stays in range.
            if (idx >= count) break;
            // Sources with any other flag, such as Registered or OnError, are skipped and do not
            // use up a slot.
            switch (source.EditFlag)
            {
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    // A convertible source is written into the next free slot. The slot object is
                    // passed by ref and then stored back, so the slot keeps the object ConvertItem
                    // returns. It is the same instance, because a non-null dest is updated rather
                    // than replaced. A source with send mode NotRegistered is skipped without
                    // taking a slot.
                    if (IsEnableSendMode(source))
                    {
                        { var refItem = destList[keys[idx]]; ConvertItem(source, ref refItem); destList[keys[idx]] = refItem; }
                        // idx advances only after a write, so it is both the next slot to fill and
                        // the running count of written slots.
                        idx += 1;
                    }
                break;
            }
        }

        // Returns the number of slots overwritten: between 0 and the number of Appended or Deleted
        // slots found.
        return idx;

    }

    /// <summary>
    /// Returns false only for the NotRegistered send mode; every other mode, including ones added
    /// to the enum later, counts as convertible.
    /// </summary>
    private static bool IsEnableSendMode(DataObjectV711.Device.Address.CAbbr source)
    {
        switch (source.WhatIsMySendMode())
        {
            case DataObjectV711.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                return false;
                break;
            default:
                return true;
            break;
        }
    }
    /// <summary>
    /// When dest is null, a new V55 entry is created and assigned back through the ref, so the
    /// caller's variable sees it. Otherwise the given object's fields are overwritten in place. The
    /// method returns the object dest holds afterwards. source and all its nested objects are read
    /// directly, so they must be non-null. Of dest's nested objects only ReferLicence is replaced,
    /// so SendConfiguration and FaxConfiguration and their parts must already exist on dest.
    /// </summary>
    public static DataObjectV55.Device.Address.CAbbr ConvertItem(DataObjectV711.Device.Address.CAbbr source, ref DataObjectV55.Device.Address.CAbbr dest)
    {

        if (dest == null) { dest = new DataObjectV55.Device.Address.CAbbr(); }


            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            //ReferLicence
            dest.ReferLicence = new Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";
            //SendConfiguration
                // This assignment and the ones below overwrite the existing members of dest in
                // place. Any field not listed keeps its previous value when an existing slot is
                // reused.
                dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
                //SendConfiguration-NotificationMode
                    dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                        // Of the notification email settings, only ToInfo is copied.
                        dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

                //SendConfiguration-EmailInfo
                    dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                    dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
                //SendConfiguration-TargetAddressType
                dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
                //SendConfiguration-AddressInfo
                    dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
                    //SendConfiguration-AddressInfo-EmailMode
                        dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
                    //SendConfiguration-AddressInfo-FtpServerMode
                        dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
                    //SendConfiguration-AddressInfo-SmbMode
                        dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                        dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                        dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                        dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
                    //SendConfiguration-AddressInfo-BoxMode
                        dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                        dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
                    //SendConfiguration-AddressInfo-FaxMode
                        dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
                    //SendConfiguration-AddressInfo-IfaxMode
                        dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
                    //SendConfiguration-AddressInfo-SipFaxMode
                        dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
                    //SendConfiguration-AddressInfo-IPAddressFaxMode
                        dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                        dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
                    //SendConfiguration-AddressInfo-WebDavMode
                        dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                        dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                        dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                        dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                        dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                        dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                        dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

                    // The abbreviation and group numbers stored inside AddressInfo are copied as
                    // they stand, next to the per-protocol blocks above.
                    dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                    dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

                    //SendConfiguration-AddressInfo-SmimeSetting
                    dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                    // The S/MIME certificate fields are copied one by one from SmimeSetting, and
                    // SmimeData is copied beside them.
                    dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                    dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                    dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                    dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;


            //FaxConfiguration
                dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
                //FaxConfiguration-FaxCommonMode
                    dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
                    //FaxConfiguration-FaxCommonMode-CommLine
                        dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                        dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

                    dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                    dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                    dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
                    //FaxConfiguration-FaxCommonMode-InOutSide
                        dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                        dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

                    dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
                    dest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;


                //FaxConfiguration-FaxSendMode
                    dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                    dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
                    dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                    dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                    // IdSend is copied along with the Boolean send switches above it.
                    dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

                    //FaxConfiguration-FaxSendMode-Timer
                        dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
                        //FaxConfiguration-FaxSendMode-Timer-TimeAccessValue
                            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;


                    // TxSUB and TxPWD are copied as they stand.
                    dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                    dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

                //FaxConfiguration-IfaxMode
                    //FaxConfiguration-IfaxMode-Capability
                        dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
                        //FaxConfiguration-IfaxMode-Capability-ResolutionCapability
                            // The V711 resolution flags are strings and the V55 ones are Boolean,
                            // so each goes through ChengeBoolean.
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

                        //FaxConfiguration-IfaxMode-Capability-PaperCapability
                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

                        //FaxConfiguration-IfaxMode-Capability-Compression
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                            // The four compression switches are copied directly, with no
                            // string-to-Boolean step, unlike the resolution flags above.
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;




            // Set after every other field. Only Registered, Modified and Appended survive the
            // mapping, so a source flagged Deleted, which MoveCollection does accept, leaves its
            // slot with the V55 enum's zero value.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);



        return dest;

    }
    /// <summary>
    /// An empty string gives false. Any other value goes to System.Convert.ToBoolean, which returns
    /// false for null, accepts "True" or "False" in any case with surrounding white space, and
    /// throws FormatException for other text such as "1". For example, "true" gives true and ""
    /// gives false.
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
    /// Unlike CreateCollection, this converts every source, including those with send mode
    /// NotRegistered, so the result has exactly as many entries as sourceList, in the same order.
    /// </summary>
    public static CAbbrCollection Convert(DataObjectV711.Device.Address.CAbbrCollection sourceList)
    {

        CAbbrCollection result = new CAbbrCollection();
        foreach (DataObjectV711.Device.Address.CAbbr source in sourceList)
        {
            result.Add(Convert(source));
        }
        return result;

    }

    /// <summary>
    /// The new V55 entry is first set to its defaults, so properties the reflection transfer leaves
    /// alone keep default values. CTransferByReflection then copies properties onto it using
    /// PropToProp. EditFlag is assigned afterwards, so the mapped flag replaces whatever the
    /// transfer wrote there.
    /// </summary>
    public static DataObjectV55.Device.Address.CAbbr Convert(DataObjectV711.Device.Address.CAbbr source)
    {
        DataObjectV55.Device.Address.CAbbr result = new DataObjectV55.Device.Address.CAbbr();
        result.SetDefault(true);

        // Transfer takes its target as a ref object, hence this object-typed alias. The method
        // returns result, not target.
        object target = result;
        CTransferByReflection.Transfer(source, ref target, CTransferByReflection.CopyMethod.PropToProp);

        result.EditFlag = CCommon.GetEditFlag(source.EditFlag);
        return result;
    }
}
}
