
/*
 * Converts V31 speed-dial address entries into V711 entries, either into a new collection or by
 * overwriting selected entries of an existing one. Both collection methods filter source entries
 * through IsEnableSendMode, which rejects only entries whose send mode reports NotRegistered. Each
 * accepted entry then goes to ConvertItem. ConvertItem copies basic, send and fax settings field
 * by field and replaces the refer licence with fixed values. It maps the edit flag and the IFAX
 * capability values through the V31toV711 CCommon helpers.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Address
{
    using DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common;

/// <summary>
/// Converts V31 speed-dial entries to V711, dropping entries whose send mode is a device-specific
/// function.
/// </summary>
public class CAbbr
{
    /// <summary>
    /// Builds a new collection in source order with only the entries that pass IsEnableSendMode;
    /// unlike MoveCollection, it does not check edit flags here.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection sourceList)
    {
        DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection();

        foreach (DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr Source in sourceList)
        {
            // A fresh null reference for each entry makes ConvertItem allocate a new V711 entry
            // every time.
            if (IsEnableSendMode(Source) == true)
            {
                { DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr refNull = null; dest.Add(ConvertItem(Source, ref refNull)); }
            }
        }

        return dest;
    }

    /// <summary>
    /// Overwrites existing V711 entries in place instead of adding new ones. Returns how many
    /// destination entries were overwritten, or 0 when nothing was done.
    /// </summary>
    public static int MoveCollection(DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection destList, int intStartIndex)
    {
        // Destination indices that may be overwritten, grown by one element per match.
        int[] editIndexList = null;
        int i = default(int);
        // j counts usable slots; sumAbbr counts slots written and is the return value.
        int j = 0;
        int sumAbbr = 0;
        // Runs only when intStartIndex is not past the last index of destList; otherwise nothing is
        // touched and 0 is returned.
        if (intStartIndex <= destList.Count - 1)
        {
            // Example: Count 5 and intStartIndex 1, with flags Appended, some other flag, Modified
            // and Appended at indices 1 to 4, give editIndexList {1, 3, 4} and j 3.
            for (i = intStartIndex; i <= destList.Count - 1; i++)
            {
                switch (destList[i].EditFlag)
                {
                    case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                    case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                        // Array.Resize on the initial null array creates a one-element array, so
                        // the array length always equals j.
                        System.Array.Resize(ref editIndexList, j + 1);
                        editIndexList[j] = i;
                        j = j + 1;
                    break;
                }
            }

            if (j > 0)
            {
                // Source entries are taken in order. Each entry flagged Registered, Appended or
                // Modified that also passes IsEnableSendMode fills the next slot; any other entry
                // is skipped without using a slot.
                foreach (DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr source in sourceList)
                {
                    // This check sits before the switch, so the loop stops as soon as every slot
                    // is filled. In the example, after three entries are written the loop ends
                    // before reaching any further entry, and 3 is returned.
                    if (sumAbbr >= j) break;
                    // Source flags are tested against the V31 CEnumDefine from the Imports, not
                    // the V711 enum used for the destination slots above.
                    switch (source.EditFlag)
                    {
                        case CEnumDefine.EEditFlag.Registered:
                        case CEnumDefine.EEditFlag.Appended:
                        case CEnumDefine.EEditFlag.Modified:
                            // An entry whose send mode is NotRegistered is skipped even when its
                            // flag qualifies, so it does not advance sumAbbr.
                            if (IsEnableSendMode(source) == true)
                            {
                                { var refItem = destList[editIndexList[sumAbbr]]; ConvertItem(source, ref refItem); destList[editIndexList[sumAbbr]] = refItem; }
                                // The statement above copies the slot to a local, because an
                                // indexer cannot be passed by ref, and then stores the value left
                                // in the local back at editIndexList[sumAbbr]; ConvertItem updates
                                // the existing object when it is not null.
                                sumAbbr = sumAbbr + 1;
                            }
                        break;
                    }
                }
            }
        }

        // This is 0 when intStartIndex is past the end, when no destination slot qualifies, or
        // when no source entry qualifies.
        return sumAbbr;
    }

    //*****************************************************************************************************************
    // MFPのジョブで有効な送信モードの判定
    // 引数：
    //    source:判定するソースデータ
    //*****************************************************************************************************************
    private static bool IsEnableSendMode(DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr source)
    {
        CEnumDefine.SendModeType model = default(CEnumDefine.SendModeType);

        // The mode comes from the entry's own WhatIsMySendMode. Only NotRegistered makes the entry
        // ineligible; every other mode value returns true.
        model = source.WhatIsMySendMode();

        // ユニークファンクションの場合は統合しない
        switch (model)
        {
            case CEnumDefine.SendModeType.NotRegistered:
                return false;
                break;
            default:
                return true;
            break;
        }
    }

    //*****************************************************************************************************************
    // 個別データの変換処理
    // 引数にセットされているdest(Destinationオブジェクト)を処理後に返す
    // 引数：
    //    source:変換元データのitem
    //    dest:変換先オブジェクト
    //*****************************************************************************************************************
    public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr dest)
    {


        // When dest is null a new V711 entry is created; otherwise the given object is updated in
        // place and also returned.
        if (dest == null)
        {
            dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr();
        }

            // Basic identity and usage fields are copied unchanged.
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;


            //リファーアズ
            dest.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CReferLicence();
            // The refer licence is always replaced by a new object set to "Level" with group "0".
            // Only ReferPossibleLevel comes from the source, so any refer settings dest held
            // before are replaced.
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            // 送信機能モード
                dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
                // 通知・宛先選択
                    dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                    // Like the rest of SendConfiguration, these values are assigned onto nested
                    // objects dest already holds, not newly created ones, and each is copied
                    // unchanged.
                    dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
                // 件名/本文
                    dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                    dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
                // 宛先種別
                dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
                // 宛先情報
                    dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
                    // 電子メール 宛先情報
                    dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
                    // ファイルサーバー 宛先情報
                        dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                        // FTP and SMB credentials are copied as stored in the source, with no
                        // conversion.
                        dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
                    // SMB 宛先情報
                        dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                        dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                        dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                        dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
                    // Box 宛先情報
                        dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                        dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
                    // FAX 宛先情報
                    dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
                    // IFAX 宛先情報
                    dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
                    // SIP Fax
                    dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
                    // IP Address Fax
                        dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                        dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
                    // 短縮宛先番号
                    dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                    // グループ短縮宛先番号
                    dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

                    // S/MIME宛先情報
                    // 証明書
                    dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                    dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                    dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                    // Certificate number, type, size and data are all taken from the same source
                    // SmimeSetting, so size and data stay a matching pair.
                    dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                    // 暗号化アクティベート
                    dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // ファクス機能モード
                // ネットワークファクス
                dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
                // ファクス情報（共通）
                    dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
                        // Fax settings follow the same pattern: nested objects of dest receive the
                        // source values unchanged, including line, ECM, modem and original-side
                        // options.
                        dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                        dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
                    dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                    dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                    dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
                        dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                        dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
                    dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
                    dest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
                // FAX送信情報
                    dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                    dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
                    dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                    dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                    dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
                        dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
                            // Timer hour and minute are copied separately, with no range check
                            // here.
                            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
                    dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                    dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
                // IFAX情報
                    // IFAX capability values go through CCommon.ChengeBoolean, while the paper and
                    // compression flags below are copied directly.
                    dest.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability);
                        dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                        dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                        dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                        dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                        dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = UnityToUnity.V31toV711.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
                        // Paper width and compression flags have the same names on both sides and
                        // are assigned directly.
                        dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                        dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                        dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
                        dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                        dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                        dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                        dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            // The flag is translated through the V31toV711 CCommon.GetEditFlag because the source
            // and destination flags are different enum types.
            dest.EditFlag = UnityToUnity.V31toV711.Common.CCommon.GetEditFlag(source.EditFlag);

        // Returns the same object that is left in the ref argument.
        return dest;
    }
}
}
