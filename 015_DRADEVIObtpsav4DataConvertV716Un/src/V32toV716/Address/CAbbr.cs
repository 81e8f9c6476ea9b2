// Written from the V32toV79 copy of this class in DataConvertV79 (020), read as V7.16.


namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V32toV716.Address
{
    using static DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V32toV716.Common.CCommon;
    using V3 = DRADEVIO.bt.psa.v3;
    using V4 = DRADEVIO.bt.psa.v4;

/// <summary>
/// Converts address book entries. IsEnableSendMode decides which entries may move to the new
/// format.
/// </summary>
public class CAbbr
{
    /// <summary>
    /// 目次登録情報を作成
    /// </summary>
    /// <param name="sourceList"></param>
    /// <returns></returns>
    /// <remarks></remarks>
    public static V4.DataObjectV716.Device.Address.CAbbrCollection CreateCollection(V3.DataObjectV32.Device.Address.CAbbrCollection sourceList)
    {
        // Each call yields a new collection, and the source is only read. An empty source returns
        // this collection with no entries.
        V4.DataObjectV716.Device.Address.CAbbrCollection destList = new V4.DataObjectV716.Device.Address.CAbbrCollection();

        // 不要SendModeを削除する
        foreach (V3.DataObjectV32.Device.Address.CAbbr sourceItem in sourceList)
        {
            // The filter runs before ConvertItem, which copies SendMode unchecked. Skipped entries
            // leave no gap, so sources A, B (NotRegistered), C give a result with A at 0 and C at
            // 1.
            if (!CAbbr.IsEnableSendMode(sourceItem))
            {
                continue;
            }
            // Passing Nothing gives each kept entry a new destination object.
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbr refNull1 = null;
            // ConvertItem creates the object, stores it in refNull1 and returns it, so the added
            // value is that new entry.
            destList.Add(CAbbr.ConvertItem(sourceItem, ref refNull1));
        }

        return destList;
    }

    /// <summary>
    /// 目次登録情報をマージする
    /// </summary>
    /// <param name="sourceList">送り元</param>
    /// <param name="destList">送り先</param>
    /// <param name="intStartIndex">送り先のマージを開始するI/Ｆ</param>
    /// <returns>実際に送り先へマージを行った数</returns>
    /// <remarks></remarks>
    public static int MoveCollection(V3.DataObjectV32.Device.Address.CAbbrCollection sourceList, ref V4.DataObjectV716.Device.Address.CAbbrCollection destList, int intStartIndex)
    {
        // This counts the destination slots overwritten so far and is also the return value.
        int intDestListIndex = 0;
            // Holds the destination indexes that may be overwritten, in ascending order. It starts
            // null and grows by one per match, so its length always equals intCount.
            int[] arrayList = null;
            // intCount is the number of collected slots and the upper bound on how many writes can
            // happen.
            int intCount = 0;
            int i = 0;
            // Returns 0 when intStartIndex is past the last index. For example, with Count 5
            // and start 4, slot 4 is still examined.
            if (destList.Count - 1 < intStartIndex)
            {
                // An empty destList also ends here: Count 0 gives -1, which is below a start index
                // of 0 or more, and destList is left unchanged.
                return intDestListIndex;
            }

            // 更新のターゲットになるインデックスを保持
            for (i = intStartIndex; i <= destList.Count - 1; i++)
            {
                // Only entries flagged Changed or Deleted become targets. Entries with any other
                // flag, and every entry before intStartIndex, are never overwritten. Example:
                // flags Registered, Changed, Registered, Deleted, Changed with intStartIndex 1
                // give arrayList 1, 3, 4 and intCount 3.
                switch (destList[i].EditFlag)
                {
                    case V4.DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Changed:
                    case V4.DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Deleted:

                        // Array.Resize on a null array creates one of the requested length, so the
                        // first match needs no separate allocation.
                        System.Array.Resize(ref arrayList, intCount + 1);
                        // Indexes are recorded in ascending order because the loop runs upward
                        // from intStartIndex.
                        arrayList[intCount] = i;
                        intCount += 1;
                    break;
                }
            }
            // No reusable slot means nothing is merged, and 0 is returned.
            if (0 == intCount)
            {
                return intDestListIndex;
            }

            // sourceListの有効なアイテムのみ、destListに上書き
            foreach (V3.DataObjectV32.Device.Address.CAbbr sourceItem in sourceList)
            {
                // The check runs before each source item, so once every collected slot is used the
                // loop stops and later source entries are not examined. With intCount 3, a fourth
                // eligible source entry is never reached.
                if (intDestListIndex >= intCount) break;
                // The source entry's flag, not the destination's, decides eligibility; only
                // Appended, Registered and Modified go on to the send mode check.
                switch (sourceItem.EditFlag)
                {
                    // A ref argument cannot be an indexer in C#, so the write below goes through a
                    // local copy of the slot's reference and stores it back. Because that
                    // reference is not null, ConvertItem keeps the object, and the same entry goes
                    // back into its slot.
                    case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended:
                    case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered:
                    case V3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified:
                        // Deleted source entries and unsupported send modes consume no slot.
                        // Eligible entries beyond the collected slots are not written.
                        if (CAbbr.IsEnableSendMode(sourceItem))
                        {
                            // The existing destination entry is overwritten in place, including
                            // its EditFlag, which takes the source entry's value.
                            { var refDest = destList[arrayList[intDestListIndex]]; CAbbr.ConvertItem(sourceItem, ref refDest); destList[arrayList[intDestListIndex]] = refDest; }
                            // The slot index advances only after a write, so arrayList is used in
                            // ascending order. Example: sources Appended e-mail, Deleted, Modified
                            // NotRegistered, Registered fax write to slots 1 and 3 only, and
                            // intDestListIndex ends at 2.
                            intDestListIndex += 1;
                        }
                    break;
                }
            }
        // The result lies between 0 and intCount. When the source runs out first, the remaining
        // collected slots keep their Changed or Deleted entries as they were.
        return intDestListIndex;
    }

    /// <summary>
    /// SendModeを取得する
    /// </summary>
    /// <param name="source">アドレス帳情報</param>
    /// <returns>変換可能なSendModeか否か</returns>
    /// <remarks></remarks>
    private static bool IsEnableSendMode(V3.DataObjectV32.Device.Address.CAbbr source)
    {
        // IRDS, AIS and AIP entries are dropped because the new format has no matching send mode.
        // Every other mode is kept.
        switch (source.WhatIsMySendMode())
        {
            // Only NotRegistered yields False. The decision reads WhatIsMySendMode alone and no
            // other field of the entry.
            case V3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                return false;
                break;
            default:
                // Every value other than NotRegistered lands here and is treated as convertible.
                return true;
            break;
        }
    }

    /// <summary>
    /// Callers must filter send modes first, because SendMode is copied here without any check. A
    /// passed-in dest is overwritten field by field.
    /// </summary>
    public static V4.DataObjectV716.Device.Address.CAbbr ConvertItem(V3.DataObjectV32.Device.Address.CAbbr source, ref V4.DataObjectV716.Device.Address.CAbbr dest)
    {
        // With a null dest, a fresh entry is built and the caller's variable receives it through
        // ref. From MoveCollection, dest is an existing slot entry, so it is kept and written
        // into.
        if (dest == null)
        {
            dest = new V4.DataObjectV716.Device.Address.CAbbr();
        }
            // The top-level values are assigned directly, without conversion. AbbrNo here is the
            // entry's own number and is separate from AddressInfo.AbbrNo below.
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is always replaced. Only the refer level comes from the source; the use
            // mode is fixed to "Level" and the group number to "0" for every entry.
            dest.ReferLicence = new V4.DataObjectV716.Device.Address.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            // Since the use mode and group number are constant, converted entries differ in
            // ReferLicence only by ReferPossibleLevel, and whatever ReferLicence an overwritten
            // slot held before is discarded.
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";
                // From here on the nested objects of dest are written through, not created. When
                // MoveCollection passes an existing entry, its nested objects are reused, and any
                // member not assigned below keeps the slot's old value. A null nested object on
                // either side throws NullReferenceException and leaves dest partly written.
                dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
                dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
                dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
                dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
                    // SendMode is copied as it stands; filtering is left to the callers, and both
                    // callers shown here run IsEnableSendMode first.
                    dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
                    // Each mode's settings block, from e-mail through FTP, SMB, box, fax and
                    // WebDAV, is copied whatever SendMode holds, so the entry also carries
                    // settings for modes it does not use.
                    dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
                        // FTP, SMB and WebDAV credentials are copied exactly as stored in the
                        // source.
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
                        // The WebDAV block is assigned member by member like the FTP block; IsSsl
                        // has no FTP counterpart and is carried as it is.
                        dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                        dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                        dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                        dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                        dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                        dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                        dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
                    // These numbers belong to AddressInfo and are copied apart from the top-level
                    // AbbrNo.
                    dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                    dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
                    // The S/MIME certificate size and data are assigned as independent values.
                    // Nothing recomputes CertSize from CertData, so they agree in dest only as far
                    // as they agree in the source.
                    dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                    dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                    dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                    dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                    dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
                // The fax configuration follows the send configuration, so if a nested fax object
                // is null, the send settings are already written when the exception is raised.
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
                            // Hour and Minute pass through as separate numbers with no range
                            // check, so a value such as 25 reaches V716 unchanged.
                            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
                    dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                    dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
                        // These capability values go through CCommon.ChengeBoolean. The paper and
                        // compression flags below are copied directly.
                        dest.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability);
                            // Each resolution flag has its own ChengeBoolean call, so the five are
                            // converted independently of each other and of IsIfaxCapability.
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
                            // These source members already carry the destination's Is names and
                            // are assigned unchanged.
                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            // The source EditFlag is mapped to the new enum through CCommon.GetEditFlag rather
            // than copied.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
        // The returned reference is the same object left in dest, so CreateCollection can add it
        // and MoveCollection can store it back into its slot.
        return dest;
    }
}
}
