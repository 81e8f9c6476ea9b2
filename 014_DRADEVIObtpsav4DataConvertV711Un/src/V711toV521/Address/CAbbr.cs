

/*
 * Converts V711 abbreviated address entries into V521 ones, either as new collections or by
 * overwriting slots in an existing V521 list. CreateCollection and MoveCollection both go through
 * ConvertItem, which copies fields one by one into a given destination or into a new one when
 * handed null. Both also skip source entries whose send mode is NotRegistered, using
 * IsEnableSendMode. MoveCollection first gathers the indices of Modified or Deleted destination
 * entries, then pairs them in order with eligible source entries. The Convert overloads instead
 * build a defaulted destination filled by reflection, with no send-mode filter, and every path
 * sets the edit flag through GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV521.Address
{
    using System;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter;
    using static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine;
    using DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address;
    using DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter;

public class CAbbr
{

#region Functions

    /// <summary>
    /// Builds a fresh V521 collection holding one converted entry per V711 entry whose send mode is
    /// not NotRegistered, in source order; an empty source gives an empty collection.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection sourceList)
    {

        DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection destCollection = new DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection();
        foreach (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr abbr in sourceList)
        {
            // Entries with send mode NotRegistered are dropped here, so the result can be shorter
            // than the source.
            if (IsEnableSendMode(abbr) == true)
            {
                // Passing null makes ConvertItem allocate a new destination object, which it
                // returns and which is added to the collection.
                DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr refNull1 = null;
                destCollection.Add(ConvertItem(abbr, ref refNull1));
            }
        }

        return destCollection;
    }

    /// <summary>
    /// Overwrites existing V521 entries in place instead of appending. Destination slots from
    /// intStartIndex onward whose flag is Modified or Deleted are reused, in index order, by source
    /// entries flagged Deleted or Registered with an enabled send mode. The return value is the
    /// number of slots written.
    /// </summary>
    public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection destList, int intStartIndex)
    {
        // Grows by one element per matching slot and holds destination indices in ascending order;
        // it stays null when no slot matches.
        int[] DataIndex = null;
        int destIndex = 0;
        int index = 0;
        int listIndex = default(int);

        // Nothing is done when intStartIndex is past the last index; with 5 entries a
        // start of 0 to 4 proceeds, and 0 is returned otherwise.
        if (intStartIndex <= destList.Count - 1)
        {
            // Example: flags [Registered, Modified, Deleted, Appended] with start 0 give DataIndex
            // [1, 2] and destIndex 2.
            for (listIndex = intStartIndex; listIndex <= (destList.Count - 1); listIndex += 1)
            {
                // Only Modified and Deleted destination entries count as reusable slots; entries
                // with any other flag are left untouched.
                switch (destList[listIndex].EditFlag)
                {
                    case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified:
                    case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted:

                        // Array.Resize on a null array creates a new one-element array, so the
                        // first match needs no separate allocation.
                        System.Array.Resize(ref DataIndex, destIndex + 1);
                        DataIndex[destIndex] = listIndex;
                        destIndex += 1;

                    break;
                }
            }

            // With no reusable slot the source is not read at all, and index stays 0.
            if (destIndex > 0)
            {
                // Source entries are consumed in order against the slots. Continuing the example,
                // source [Registered, Appended, Deleted with NotRegistered send mode, Registered]
                // fills slot 1 from the first entry and slot 2 from the fourth, so 2 is returned.
                foreach (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr src in sourceList)
                {
                    // Stops once every collected slot has been filled; any remaining source
                    // entries are not written anywhere.
                    if (index >= destIndex) break;
                    // Only source entries flagged Deleted or Registered are written back; entries
                    // with other flags are passed over without using a slot.
                    switch (src.EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                        case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:

                            // 存在しているデータの読み飛ばし
                            if (IsEnableSendMode(src) == false) { continue; }

                                { var refItem = destList[DataIndex[index]]; ConvertItem(src, ref refItem); destList[DataIndex[index]] = refItem; }
                            // Advanced only after a write, so skipped source entries do not use up
                            // a slot. This also keeps DataIndex[index] within bounds, because the
                            // check at the top of the loop ends it once index reaches destIndex.
                            index += 1;

                        break;
                    }
                }
            }

        }

        // The count of overwritten entries, from 0 up to the number of Modified or Deleted slots
        // found.
        return index;
    }

    /// <summary>
    /// Returns false only for the NotRegistered send mode; every other mode, including ones added
    /// to the enum later, counts as enabled.
    /// </summary>
    private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr source)
    {

        switch (source.WhatIsMySendMode())
        {
            case SendModeType.NotRegistered:

                return false;

                break;
            default:
                return true;
            break;
        }
    }

    /// <summary>
    ///変数コピー
    /// </summary>
    /// <param name="source">コピー元</param>
    /// <param name="dest">コピー先</param>
    public static DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr dest)
    {
        // When a destination is supplied, the existing object is filled in place and its
        // sub-objects are written into directly. Those sub-objects, and the matching ones on
        // source, must therefore already exist, or the assignments below throw.
        if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr(); }

            // The fields below are copied one by one, so a field added to either class is not
            // converted unless it is listed here.
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is replaced with a new object rather than filled in place. Only
            // ReferPossibleLevel comes from the source; the other two fields get fixed values.
            dest.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter.CReferLicence();
            // Usage is always set to "Level" here, whatever the V711 entry held.
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            // Every converted entry gets group "0", because the source's group number is not read.
            dest.ReferLicence.ReferGroupNo = "0";

                dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

                    dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                        dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

                    dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                    dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

                dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

                    // The settings of every address mode below are copied regardless of which
                    // SendMode is selected, so unused modes carry over their values too.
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

                        dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

                        dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                        dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

                        dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                        dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                        dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                        dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                        dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                        dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                        dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

                    // The abbreviation numbers and S/MIME certificate fields sit beside the
                    // per-mode settings and are copied the same way.
                    dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                    dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
                    dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                    dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                    dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                    dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                    dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;


                // Fax settings come next: network fax model, common line and page options, send
                // options including the timer, then Internet fax capabilities.
                dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;


                    dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

                        dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                        dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

                    dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                    dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                    dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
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
                            // The timer's hour and minute are copied separately, even when
                            // Timer.IsEnable is false.
                            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
                    dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                    dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;


                        // The capability value is copied as is, while the resolution flags below
                        // change from V711 strings to V521 booleans through ChengeBoolean.
                        dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

                            // A resolution string that is not empty, null or "true"/"false" makes
                            // ChengeBoolean throw, which aborts this conversion partway through,
                            // with dest already partly written.
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

                            // Paper width and compression flags already have matching types, so
                            // they are assigned without conversion.
                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The edit flag is mapped last, after all the data fields have been copied.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV521.Common.CCommon.GetEditFlag(source.EditFlag);

        // Returns the same object as dest, so both an in-place update and a new allocation reach
        // the caller.
        return dest;
    }

    /// <summary>
    /// Turns a V711 string flag into a bool. An empty string gives false, and anything else goes to
    /// Convert.ToBoolean.
    /// </summary>
    private static bool ChengeBoolean(string strParam)
    {

        // Checked first because Convert.ToBoolean throws FormatException on an empty string.
        if (strParam == "")
        {
            return false;
        }
        else
        {
            // Accepts "True" or "False" in any case, with surrounding white space. Null yields
            // false, and any other text throws FormatException.
            return System.Convert.ToBoolean(strParam);
        }
    }

#endregion

#region @オーバーロードファンクション Convert()
    /// <summary>
    ///変数コピー
    /// </summary>
    /// <param name="sourceList">コピー元リスト</param>
    public static DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection sourceList)
    {

        // Unlike CreateCollection, entries are not filtered by send mode, so the result has
        // exactly one entry per source entry.
        DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection destCollection = new DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbrCollection();

        foreach (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr abbr in sourceList)
        {
            // Resolves to the single-entry overload below, which uses reflection rather than
            // ConvertItem.
            destCollection.Add(Convert(abbr));
        }
        return destCollection;
    }

    /// <summary>
    ///変数コピー
    /// </summary>
    /// <param name="source">コピー元</param>
    public static DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr source)
    {
        // A new object is created each time, so no existing V521 entry is modified here.
        DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr Ret = new DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CAbbr();
        // Defaults are applied before the transfer, so any field the transfer does not write keeps
        // its default.
        Ret.SetDefault(true);
        { object refObj = Ret; CTransferByReflection.Transfer(source, ref refObj, CTransferByReflection.CopyMethod.PropToProp); }
        // Assigned after the transfer, so the mapped flag is the value that remains on the result.
        Ret.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV521.Common.CCommon.GetEditFlag(source.EditFlag);

        return Ret;
    }
#endregion
}

}
