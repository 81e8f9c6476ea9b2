// Written from the V422toV711 copy of this class in DataConvertV711 (014), read as V7.22.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V422toV722.Common;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.Address.Parameter;
using V422 = DRADEVIO.bt.psa.v4.DataObjectV422;
using V722 = DRADEVIO.bt.psa.v4.DataObjectV722;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V422toV722.Address
{
    /// <summary>
    /// Converts V422 speed-dial entries to V722 either by building a new list or by overwriting
    /// existing V722 entries; entries whose send mode cannot be registered are never carried over.
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 短縮番号リストから、先にDB未登録を取り除いてから、新しいリストを作成する。
        /// </summary>
        /// <param name="sourceList">変換前短縮番号リスト</param>
        /// <returns></returns>
        public static CAbbrCollection CreateCollection(V422.Device.Address.CAbbrCollection sourceList)
        {
            CAbbrCollection dstDestinList = new CAbbrCollection();
            // The result keeps the source order, and dropped entries leave no gap. For example,
            // sources A, B and C where B's send mode is NotRegistered give [A', C'], with C' at
            // index 1.
            foreach (V422.Device.Address.CAbbr oItem in sourceList)
            {
                // ConvertItem allocates a new V722 entry when handed null, so each appended item
                // is a fresh object.
                V722.Device.Address.CAbbr oDest = null;
                // DB未登録は取り除く
                if (IsEnableSendMode(oItem))
                    dstDestinList.Add(ConvertItem(oItem, ref oDest));
            }
            // The returned collection is always new: an empty source, or one whose entries all
            // have a NotRegistered send mode, gives an empty list rather than null.
            return dstDestinList;
        }

        /// <summary>
        /// 該当するものだけをEditFlagを見ながら、筐体性のリストの要素を、上書きする。
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <returns></returns>
        public static int MoveCollection(V422.Device.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {
            // ids collects, in ascending order, the indexes of target entries whose flag is
            // Registered. It stays null until the first match, when Array.Resize creates it with
            // length 1.
            int[] ids = null;
            // iCount is both the next position to read in ids and the count of source entries
            // written so far, which is the value returned.
            int iCount = 0;
            // intSize tracks how many indexes ids holds, because ids is still null when nothing
            // has matched and has no Length to read.
            int intSize = 0;

            // Nothing is written when the start index is past the last entry; with the start past
            // the end, or an empty list, the method returns 0.
            if (intStartIndex <= (destList.Count) - 1)
            {
                {
                    // Entries before intStartIndex are never considered. For example, target flags
                    // [Registered, Modified, Registered, Registered] with a start of 1 give ids =
                    // [2, 3].
                    for (int destCount = intStartIndex; destCount <= destList.Count - 1; destCount++)
                    {
                        switch (destList[destCount].EditFlag)
                        {
                            // Only target entries flagged Registered become slots to overwrite.
                            // Entries flagged Modified, Deleted or Appended keep their current
                            // contents.
                            case DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Registered:
                                // The array grows by one element per match, so its length always
                                // equals intSize.
                                Array.Resize(ref ids, intSize + 1);
                                ids[intSize] = destCount;
                                intSize++;
                                break;
                        }
                    }

                    // When no Registered slot exists at or after the start index, the source list
                    // is not read and 0 is returned.
                    if (intSize > 0)
                    {
                        foreach (V422.Device.Address.CAbbr oItem in sourceList)
                        {
                            // This check runs before each source item, so ids[iCount] is never
                            // read past its end. Once every slot is filled, the remaining source
                            // entries are ignored.
                            if (iCount >= intSize) break;
                            // Source entries with any flag other than Registered or Appended are
                            // skipped without using up a slot.
                            switch (oItem.EditFlag)
                            {
                                case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended:
                                    // DB未登録は取り除く
                                    if (IsEnableSendMode(oItem))
                                    {
                                        // Source entries fill target slots in order: the first
                                        // accepted entry goes to the first collected index, the
                                        // second to the second, and so on. Accepted entries beyond
                                        // the collected slots are not written.
                                        V722.Device.Address.CAbbr oDest = destList[ids[iCount]];
                                        // oDest is not null here, so ConvertItem fills the fetched
                                        // target entry instead of creating a new one. Its return
                                        // value is not used.
                                        ConvertItem(oItem, ref oDest);
                                        // A slot is used up only when an entry is actually
                                        // converted. A source entry rejected for its send mode
                                        // moves no index forward.
                                        iCount++;
                                    }
                                    break;
                            }
                        }
                    }
                }
            }

            // The result ranges from 0 up to the number of Registered slots found. For example,
            // three accepted source entries and two slots give 2, with the third entry not
            // written.
            return iCount;
        }

        /// <summary>
        /// DB未登録は取り除くためにboolを返す。
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        private static bool IsEnableSendMode(V422.Device.Address.CAbbr source)
        {
            // Only the NotRegistered send mode rejects an entry. Any other value returned by
            // WhatIsMySendMode lets the entry be converted. CreateCollection and MoveCollection
            // both use this check; Convert does not.
            switch (source.WhatIsMySendMode())
            {
                case V422.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                    return false;
                default:
                    return true;
            }
        }

        /// <summary>
        /// 1個の短縮番号の変換。
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        static public V722.Device.Address.CAbbr ConvertItem(V422.Device.Address.CAbbr source, ref V722.Device.Address.CAbbr dest)
        {
            // Because dest is passed by ref, a caller that passes null gets the new instance back
            // through its own variable as well as through the return value.
            if (dest == null)
            {
                dest = new V722.Device.Address.CAbbr();
            }
            // 番号
            dest.AbbrNo = source.AbbrNo;
            // 名称
            dest.Name = source.Name;
            // 検索キー
            dest.SearchKey = source.SearchKey;
            // 有効設定
            dest.IsWellUse = source.IsWellUse;
            // 送信設定に優先
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // 該当登録可能レベル
            dest.ReferLicence = new CReferLicence();
            // 該当登録可能レベル：利用レベル
            dest.ReferLicence.UseReferLicence = "Level";
            // 該当登録可能レベル：登録可能レベル
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            // 該当登録可能レベル：グループ
            dest.ReferLicence.ReferGroupNo = "0";

            // 送信設定
            CSendConfiguration destSendConfiguration = dest.SendConfiguration;
            // 送信設定:送信グループ
            destSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            // 送信設定:通知
            CNotificationMode destNotificationMode = destSendConfiguration.NotificationMode;
            // 送信設定:通知有無
            destNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            // 送信設定:通知モードE-mail通知
            destNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            // The nested setting objects are read from dest and written field by field, so they
            // must already exist on a new V722 entry.
            CEmailInfo destEmailInfo = destSendConfiguration.EmailInfo;
            // 送信設定:件名番号
            destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            // 送信設定:本文番号
            destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            // 送信設定:連携アドレスタイプ
            destSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // 送信設定:連携アドレス情報
            CAddressInfo destAddressInfo = destSendConfiguration.AddressInfo;
            // 送信設定:連携アドレス情報 送信モード
            destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            // 送信設定:連携アドレス情報 E-mail
            destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // 送信設定:連携アドレス情報 FTP
            CFtpServerMode destFtpServerMode = destAddressInfo.FtpServerMode;
            // The FTP values, credentials included, are written one by one into the FtpServerMode
            // object dest already holds. Both source and dest must have this nested object, or the
            // first access throws.
            destFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            // 送信設定:連携アドレス情報 SMB
            CSmbMode destSmbMode = destAddressInfo.SmbMode;
            // As with FTP, the SMB settings are copied field by field into the existing nested
            // object, not by replacing it.
            destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            // 送信設定:連携アドレス情報 Box
            CBoxMode destBoxMode = destAddressInfo.BoxMode;
            // Only the box name and box ID are copied for the Box address mode.
            destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            // 送信設定:連携アドレス情報 Fax
            destAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            // 送信設定:連携アドレス情報 IFax
            destAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            // 送信設定:連携アドレス情報 SIPFax
            destAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            // 送信設定:連携アドレス情報 IPアドレスFax
            CIPAddressFaxMode destIPAddressFaxMode = destAddressInfo.IPAddressFaxMode;
            // The IP-address fax destination carries just a host and a port number.
            destIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            // 送信設定:連携アドレス情報 WebDAV
            CWebDavMode destWebDavMode = destAddressInfo.WebDavMode;
            // All seven WebDAV fields are copied, including the SSL and proxy switches and the
            // stored password.
            destWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // 送信設定:連携アドレス情報 短縮番号
            destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            // 送信設定:連携アドレス情報 グループ短縮番号
            destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            // 送信設定:連携アドレス情報 S/MIME
            destAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            // The certificate size and certificate data are copied alongside each other, so an
            // overwritten entry receives both together.
            destAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            // メール添付情報
            destAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            //送信設定：ファクス個別設定
            CFaxConfiguration destFaxConfig = dest.FaxConfiguration;
            // The fax settings come from dest.FaxConfiguration, which must already exist on dest,
            // just like the send configuration objects above.
            destFaxConfig.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            //送信設定：ファクス個別設定：ファクス共通設定：ファクス送信におけるファクス共通設定
            CFaxCommonMode destFaxCommonMode = destFaxConfig.FaxCommonMode;
            // The common fax settings are copied from the matching V422 sub-objects, with the line
            // settings handled through the nested CommLine object.
            destFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability; //FAX対応状態	
            CCommLine destCommLine = destFaxCommonMode.CommLine;
            destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo; // 回線情報自動設定有無

            // The line value is copied whether or not IsAutoInfo is set.
            destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line; // 回線	
            destFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas; //海外	
            destFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF; //ECM OFF	
            destFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF; //CCITT	
            // Both the enable switch and the side value are copied, so a disabled setting still
            // keeps its side.
            CInOutSide destInOutSide = destFaxCommonMode.InOutSide;
            destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable; //内容物面／外面	
            destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side; //内容物面／外面
            destFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal; //原稿枚数	
            destFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck; //送信前原稿確認

            //送信設定：ファクス個別設定：ファクス送信モード
            CFaxSendMode destFaxSendMode = destFaxConfig.FaxSendMode;
            // The fax send-mode switches and IDs are copied one for one into the target's existing
            // FaxSendMode object.
            destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;	//ダイレクト送信
            destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;	//暗着信
            destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;	//親展BOX
            destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;	//F 値
            destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;	//発信元IDへの同時送信	
            CTimer destTimer = destFaxSendMode.Timer;
            // The timer's enable flag and its hour and minute are copied separately, so a disabled
            // timer still keeps its time.
            destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;	//送信日時	
            CTimeAccessValue destTimeAccessValue = destTimer.TimeAccessValue;
            destTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;	//時	
            destTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;	//分	
            destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;	//送信サブアドレスID
            destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;	//送信パスワード

            // 変更履歴[No39]
            // FaxConfiguration > IfaxMode の型が変更になり、IfaxMode > Capabilityが追加され、
            // FaxConfiguration > IfaxMode > CapabilityにIfaxMode直下にある各要素情報の変換を行います。
            //送信設定：IFax個別設定：センター送信能力
            CCapability destCapability = destFaxConfig.IfaxMode.Capability;
            // The V722 IfaxMode reaches its capability values through Capability. Each value below
            // is read from the matching path under source.FaxConfiguration.IfaxMode.Capability.
            destCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            //送信設定：IFax個別設定：端末送信能力
            //送信設定：IFax個別設定：ファクス送信時解像度能力
            CResolutionCapability destResolutionCapability = destCapability.ResolutionCapability;
            // The resolution flags pass through ChengeBoolean before being stored in the V722
            // IsResol properties. "true" gives true and "" gives false. Any text other than a
            // case-insensitive true or false throws a FormatException out of ConvertItem, after
            // the earlier fields of dest have already been written.
            destResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);   //解像度200×100
            destResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);   //解像度200×200
            destResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);   //解像度300×300
            destResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);   //解像度400×400
            destResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);   //解像度600×600

            //送信設定：IFax個別設定：ファクス送信時用紙サイズ能力
            CPaperCapability destPaperCapability = destCapability.PaperCapability;
            // Unlike the resolution flags, the paper-width flags are assigned directly, with no
            // string conversion.
            destPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1; //196 幅／W20  396×256mm
            destPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2; //196 幅／W16  306×196mm
            destPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3; //210 幅／W14  306×216mm

            //送信設定：IFax個別設定：ファクス送信時符号化方式能力
            CCompression destCompression = destCapability.Compression;
            // The four compression flags are likewise assigned directly. This is the last group
            // inside the IfaxMode capability.
            destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh; //MH       圧縮可能
            destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr; //MR       圧縮可能
            destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr; //MMR      圧縮可能
            destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig; //JBIG     圧縮可能
            // 変更履歴[No39]

            // 編集状態
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            // This is the same object the ref parameter now holds. EditFlag is set last, just
            // above, through CCommon.GetEditFlag.
            return dest;
        }

        /// <summary>
        /// 文字列をBooleanに変換する
        /// 空のものはfalseを返す
        /// それ以外は、true/falseのみ保持している想定
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        private static bool ChengeBoolean(string strParam)
        {
            // Only the exact empty string is mapped here. Null goes on to Convert.ToBoolean, which
            // returns false for null. A string of only spaces is not equal to "" and makes
            // Convert.ToBoolean throw.
            if (strParam == "")
                return false;
            else
                return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// 短縮番号リストを変換します。
        /// </summary>
        /// <param name="sourceList">変換前短縮番号リスト</param>
        /// <returns>変換後短縮番号リスト</returns>
        static public CAbbrCollection Convert(V422.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, no entry is filtered out by send mode, so the result has
            // one entry per source entry. For example, three sources including one NotRegistered
            // give three results.
            CAbbrCollection destList = new CAbbrCollection();

            foreach (V422.Device.Address.CAbbr source in sourceList)
            {
                // Each entry goes through the reflection-based Convert overload, not ConvertItem,
                // so the field-by-field send settings above are not applied here.
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// 短縮番号を変換します。
        /// </summary>
        /// <param name="source">変換前短縮番号</param>
        /// <returns>変換後短縮番号</returns>
        static public V722.Device.Address.CAbbr Convert(V422.Device.Address.CAbbr source)
        {
            // A new target is always created, so no existing V722 entry is ever overwritten on
            // this path.
            V722.Device.Address.CAbbr dest = new V722.Device.Address.CAbbr();
            // SetDefault(true) runs before the transfer, so any member the transfer also writes
            // ends up with the source value instead of the default.
            dest.SetDefault(true);

            // 送信先短縮番号送信設定は型構造変更が発生しているため、プロパティのみ、転送処理は行わない
            object oDest = dest;
            // Transfer takes its target as a ref object, so dest is passed through the object
            // variable oDest. The method then carries on with dest, the instance created above.
            CTransferByReflection.Transfer(source, ref oDest, CTransferByReflection.CopyMethod.PropToField);

            // 編集状態
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            // EditFlag is assigned after the transfer, so it replaces whatever the reflection copy
            // wrote to that member.
            return dest;
        }
    }
}
