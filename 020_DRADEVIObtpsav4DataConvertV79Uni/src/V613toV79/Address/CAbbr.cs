/*
 * Converts address-book entries from the V613 objects to the V79 objects. CreateCollection builds
 * a new list, drops entries whose send mode is not registered, and fills each entry through the
 * field-by-field copy in ConvertItem. MoveCollection instead writes into an existing list. It
 * reuses only the slots, from a start index on, whose edit flag marks them appended or modified,
 * and pairs them in order with qualifying source entries. The Convert pair sets defaults and then
 * copies by reflection, with no send-mode filter. Every path sets the result's edit flag through
 * CCommon.GetEditFlag.
 */
using System;
using DataObjectV613 = DRADEVIO.bt.psa.v4.DataObjectV613;
using DataObjectV79 = DRADEVIO.bt.psa.v4.DataObjectV79;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V613toV79.Address
{
    /// <summary>
    /// アドレス帳
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 変換を行う関数
        /// </summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <returns>変換先リスト</returns>
        public static DataObjectV79.Device.Address.CAbbrCollection CreateCollection(DataObjectV613.Device.Address.CAbbrCollection sourceList)
        {
            DataObjectV79.Device.Address.CAbbrCollection destList = new DataObjectV79.Device.Address.CAbbrCollection();
            // A null sourceList throws when enumerated; an empty one gives an empty result.
            foreach (DataObjectV613.Device.Address.CAbbr source in sourceList)
            {
                // Left null so that ConvertItem allocates a fresh entry for each source item, and
                // the returned object is the one that gets added.
                DataObjectV79.Device.Address.CAbbr dest = null;
                //カスタムメニューからリモートスキャンとクラウドメールボックス撮りのみグループ中継局から除外する
                if (IsEnableSendMode(source))
                {
                    // Only entries that pass the send-mode filter are added, so the result can be
                    // shorter than the source and positions need not line up.
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return destList;
        }

        /// <summary>
        /// 指定したインデックスから編集を受ける
        /// </summary>
        /// <param name="sourceList">送信元リスト</param>
        /// <param name="destList">送信先リスト</param>
        /// <param name="intStartIndex">開始インデックス</param>
        /// <returns>最後の要素のインデックス</returns>
        public static int MoveCollection(DataObjectV613.Device.Address.CAbbrCollection sourceList, ref DataObjectV79.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Grows by one slot for each flagged entry and stays null when none is found. Its
            // values are the destination positions to overwrite, in ascending order.
            int[] intIndexList = null;
            int intEditdIndex = 0;
            int intIndex = 0;

            // destList is taken by reference but never reassigned. Entries are changed in place
            // through this alias, so the caller's list keeps its length and order.
            DataObjectV79.Device.Address.CAbbrCollection tmpDestList = destList;

            // Nothing is converted unless at least one entry remains from the start index onward.
            // With a count of 5, start index 4 passes but start index 5 returns 0 at once.
            if (intStartIndex <= (tmpDestList.Count - 1))
            {
                // 追加または変更された要素を検索
                for (int i = intStartIndex; i <= (tmpDestList.Count - 1); i++)
                {
                    // Example: with six entries, start index 2, and flags Appended, another flag,
                    // Modified and Appended at positions 2 to 5, the slot list becomes 2, 4, 5 and
                    // the count is 3.
                    switch (tmpDestList[i].EditFlag)
                    {
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // Array.Resize on a null array creates a new one of the requested
                            // length, so the first flagged slot needs no separate allocation.
                            Array.Resize<int>(ref intIndexList, intEditdIndex + 1);
                            intIndexList[intEditdIndex] = i;
                            ++intEditdIndex;
                            break;

                        default:
                            break;
                    }
                }

                // With no flagged slot, the source list is never walked and 0 is returned.
                if (intEditdIndex > 0)
                {
                    // The source is walked from its first entry, not from the start index. A
                    // source entry uses up a slot only if it is flagged registered, added or
                    // updated and also passes the send-mode filter.
                    foreach (DataObjectV613.Device.Address.CAbbr source in sourceList)
                    {
                        // Stops once every flagged slot has been filled, so surplus source entries
                        // are ignored. If the source runs out first, the remaining slots are left
                        // untouched.
                        if (intIndex >= intEditdIndex)
                        {
                            break;
                        }
                        // Any other flag skips the entry without using a slot, even when its send
                        // mode is enabled.
                        switch (source.EditFlag)
                        {
                            case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add:
                            case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Update:
                                //カスタムメニューからリモートスキャンとクラウドメールボックス撮りのみグループ中継局から除外する
                                if (IsEnableSendMode(source))
                                {
                                    // Continuing the example, the first three qualifying source
                                    // entries overwrite positions 2, 4 and 5 in that order,
                                    // whatever other source entries lie between them.
                                    DataObjectV79.Device.Address.CAbbr dest = tmpDestList[intIndexList[intIndex]];
                                    ConvertItem(source, ref dest);

                                    // The counter moves only on a write, so it serves both as the
                                    // position in intIndexList and as the return value.
                                    ++intIndex;
                                }
                                break;

                            default:
                                break;
                        }
                    }
                }
            }

            // Returns the number of slots actually rewritten, not an index: 3 in the example, and
            // 0 when the start index is past the end or nothing is flagged.
            return intIndex;
        }

        /// <summary>
        /// Filter shared by CreateCollection and MoveCollection. An entry whose WhatIsMySendMode
        /// result is NotRegistered is skipped, and every other mode passes.
        /// </summary>
        private static bool IsEnableSendMode(DataObjectV613.Device.Address.CAbbr source)
        {
            var enabledMode = source.WhatIsMySendMode();

            if(enabledMode == DataObjectV613.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                enabledMode == DataObjectV613.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                enabledMode == DataObjectV613.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// アイテムを変換するメソッド
        /// </summary>
        /// <param name="source">変換元アイテム</param>
        /// <param name="dest">変換先アイテム</param>
        /// <returns>変換先アイテム</returns>
        public static DataObjectV79.Device.Address.CAbbr ConvertItem(DataObjectV613.Device.Address.CAbbr source, ref DataObjectV79.Device.Address.CAbbr dest)
        {
            // A null dest gets a new object, which the caller sees through the reference. A
            // non-null one is overwritten field by field, so fields not listed here keep their
            // earlier values.
            if (dest == null)
            {
                // メモリをとる
                dest = new DataObjectV79.Device.Address.CAbbr();
            }

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            // ユーザ使用
            dest.IsWellUse = source.IsWellUse;
            // v210 ネットワーク設定有効/無効 追加
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // v200 動作設定 追加
            dest.ReferLicence = new DataObjectV79.Device.Address.Parameter.CReferLicence();
            // ReferLicence is replaced by a new object each time, so a reused entry loses its
            // previous values. The use mode and group number are fixed here, and only the possible
            // level comes from the source.
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";
            // 送信設定パラメータ
            dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            // 通知
            dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            // Emailタイトル
            dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            // Email本文
            dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            // 送信先アドレスタイプ(０：その他登録局、１：グループ登録局)
            dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;


            // 送信先情報
            dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            // E-Mail
            dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            // FTP
            dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            // SMB
            dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            // BOX
            dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            // FAX
            dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            // IFAX
            dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            // IP-FAX 追加
            dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            //WebDAV
            dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            // アドレス帳呼出⇔グループ中継局切替用Noを追加
            dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            // 署名暗号化設定情報
            // 宛先番号
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            // 宛先タイプ
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            // 証明書サイズ(変更不要の場合は[0]を設定)
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            // 各宛先ごとメールデータ暗号化設定
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            // v200 各宛先ごとのメールデータ暗号化フラグ
            dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // v200 FAX設定情報 追加
            dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            // The FAX and IFAX settings below are copied member by member; only the resolution
            // flags need a change of type.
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
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            // The V613 resolution flags are strings, and ChengeBoolean turns them into the
            // booleans of the V79 Is fields.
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

            // The edit flag is set last, mapped between the two enums by CCommon.GetEditFlag. When
            // called from MoveCollection, this replaces the Appended or Modified flag that
            // selected the slot.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// An empty string maps to false. Any other text goes to Convert.ToBoolean, which accepts
        /// True or False in any letter case with surrounding spaces, returns false for null, and
        /// throws FormatException for anything else, such as 1.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            if (strParam == "") return false;
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// 変換を行う関数
        /// </summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <returns>変換先リスト</returns>
        public static DataObjectV79.Device.Address.CAbbrCollection Convert(DataObjectV613.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, every source entry is converted, including those whose send
            // mode is not registered, so the counts match one to one.
            DataObjectV79.Device.Address.CAbbrCollection destList = new DataObjectV79.Device.Address.CAbbrCollection();
            foreach (DataObjectV613.Device.Address.CAbbr source in sourceList)
            {
                // Each item goes through the reflection-based overload below, not through
                // ConvertItem.
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// アイテムを変換するメソッド
        /// </summary>
        /// <param name="source">変換元アイテム</param>
        /// <returns>変換先アイテム</returns>
        public static DataObjectV79.Device.Address.CAbbr Convert(DataObjectV613.Device.Address.CAbbr source)
        {
            DataObjectV79.Device.Address.CAbbr dest = new DataObjectV79.Device.Address.CAbbr();
            // Defaults are set first, so fields that the reflection copy leaves alone keep what
            // SetDefault gave them.
            dest.SetDefault(true);

            object obj = dest;
            // The method returns dest, not obj, so the result depends on the transfer writing into
            // the object it was given. Source properties are copied onto fields of the target.
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);

            // Set after the transfer, so it overrides whatever edit flag the reflection copy
            // wrote.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V613toV79.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

    }
}
