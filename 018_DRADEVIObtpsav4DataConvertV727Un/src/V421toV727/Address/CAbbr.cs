/*
 * Converts V421 address-book entries into V727 ones in three ways. CreateCollection builds a new
 * list, and MoveCollection writes over existing destination slots. Both keep only entries whose
 * send mode passes IsEnableSendMode and copy each one field by field through ConvertItem. The
 * Convert overloads instead take every entry, fill defaults and copy members by reflection. Every
 * path sets EditFlag last through CCommon.GetEditFlag, so the mapped flag replaces any value
 * copied earlier. The class holds no state.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V421toV727.Common;
using DestAddress = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using SourceAddress = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address;
using DestCommon = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;
using SourceCommon = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V421toV727.Address
{
    /// <summary>
    /// データ変換クラス(アドレス帳)。
    /// </summary>
    public class CAbbr
    {
        #region メンバメソッド

        #region アドレス帳のコレクション作成処理
        /// <summary>
        /// アドレス帳のコレクションを作成する。
        /// （アドレス帳のコレクション作成処理）
        /// </summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <returns>変換先アドレス帳</returns>
        public static DestAddress.CAbbrCollection CreateCollection(SourceAddress.CAbbrCollection sourceList)
        {
            // Entries rejected by IsEnableSendMode are dropped, so the result can be shorter than
            // sourceList. An empty source gives an empty list.
            DestAddress.CAbbrCollection destList = new DestAddress.CAbbrCollection();

            foreach (SourceAddress.CAbbr source in sourceList) {
                // Declared inside the loop so it is null on each pass. ConvertItem then creates a
                // fresh object instead of overwriting the entry added on the previous pass.
                DestAddress.CAbbr dest = null;
                if (IsEnableSendMode(source)) {
                    // ConvertItem returns the same object it stored in dest, so the newly created
                    // entry is the one added.
                    destList.Add(ConvertItem(source, ref dest));
                }
            }
            return destList;
        }

        #endregion

        #region アドレス帳のコレクション更新処理
        /// <summary>
        /// アドレス帳のコレクションを更新する。
        /// </summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <param name="destList">変換先リスト</param>
        /// <param name="intStartIndex">開始index</param>
        /// <returns>更新件数</returns>
        public static int MoveCollection(SourceAddress.CAbbrCollection sourceList, ref DestAddress.CAbbrCollection destList, int intStartIndex)
        {
            // Indexes of destination slots that may be overwritten, grown one element at a time;
            // NotChangeCount is its used length.
            int[] NotChangeIndex = null;
            int NotChangeCount = 0;
            // Number of slots written so far; this is also the method's return value.
            int UpdateCount = 0;
            // With intStartIndex at Count or beyond, nothing is scanned or written and 0 is
            // returned.
            if (intStartIndex <= destList.Count - 1)
            {
                // 先頭のBlankを除いて、NotChangeのデータ数をカウントし、indexを保存する
                for (var i = intStartIndex; i <= destList.Count - 1; i++) {
                    // Only slots flagged Registered or Modified are collected; slots with any
                    // other flag are never written.
                    DestCommon.CEnumDefine.EEditFlag EditFlag = destList[i].EditFlag;
                    if (EditFlag == DestCommon.CEnumDefine.EEditFlag.Registered || EditFlag == DestCommon.CEnumDefine.EEditFlag.Modified)
                    {
                        // NotChangeIndex配列に、追加する。
                        int[] Buffer = NotChangeIndex;
                        // The array is rebuilt one element longer for each hit and the old
                        // contents are copied in. Buffer.Length always equals NotChangeCount here,
                        // so Math.Min picks Buffer.Length and every saved index is kept.
                        NotChangeIndex = new int[NotChangeCount + 1];
                        if (Buffer != null) {
                            Array.Copy(Buffer, NotChangeIndex, Math.Min(NotChangeCount + 1, Buffer.Length));
                        }
                        // Example: for destination flags [Registered, other, Modified, Registered]
                        // and intStartIndex 1, indexes 2 and 3 are saved, so NotChangeIndex ends
                        // as [2, 3] and NotChangeCount as 2.
                        NotChangeIndex[NotChangeCount] = i;
                        NotChangeCount += 1;
                    }
                }

                // 先頭のBlankを除いて、NotChangeのデータをすべて変換して、書き込んでしまいます。
                if (NotChangeCount > 0)
                {
                    // Skipped when no slot qualifies, so the source list is not read and 0 is
                    // returned.
                    foreach (SourceAddress.CAbbr source in sourceList)
                    {
                        var sourceEditFlag = source.EditFlag;
                        // Only source entries flagged NotRegistered, Modified or Registered are
                        // considered; others are skipped without using a slot.
                        if (sourceEditFlag == SourceCommon.CEnumDefine.EEditFlag.NotRegistered || source.EditFlag == SourceCommon.CEnumDefine.EEditFlag.Modified || source.EditFlag == SourceCommon.CEnumDefine.EEditFlag.Registered)
                        {
                            if (IsEnableSendMode(source))
                            {
                                // UpdateCount counts the slots already written, so each qualifying
                                // source takes the next saved index. Once every saved slot has
                                // been written, the remaining sources are not carried over.
                                if (UpdateCount >= NotChangeCount)
                                {
                                    break;
                                }
                                // The slot's existing object is passed by ref, so ConvertItem
                                // fills it in place and the list entry is updated rather than
                                // replaced. With NotChangeIndex [2, 3], the first qualifying
                                // source fills slot 2, the second fills slot 3, and a third
                                // reaches the break.
                                DestAddress.CAbbr dest = destList[NotChangeIndex[UpdateCount]];
                                ConvertItem(source, ref dest);
                                UpdateCount++;
                            }
                        }
                    }
                }
            }

            // When fewer sources qualify than slots were saved, the remaining slots keep their
            // previous content and the returned count is below NotChangeCount.
            return UpdateCount;
        }
        #endregion

        #region アドレス情報のSendModeの有効/無効を判定する
        /// <summary>
        /// アドレス情報のSendModeの有効/無効を判定する。
        /// </summary>
        /// <param name="source">アドレス情報(変換元データ)</param>
        /// <returns>
        /// false : SendModeが無効(配信しない)
        /// true  : SendModeが有効(配信する)
        /// </returns>
        private static bool IsEnableSendMode(SourceAddress.CAbbr source)
        {
            // The mode comes from the source entry's own WhatIsMySendMode.
            SourceCommon.CEnumDefine.SendModeType sendModeType = source.WhatIsMySendMode();
            // Entries whose send mode is Fax, Ifax, SipFax or NotRegistered are rejected; every
            // other mode is accepted.
            if ((sendModeType == SourceCommon.CEnumDefine.SendModeType.Fax) ||
                (sendModeType == SourceCommon.CEnumDefine.SendModeType.Ifax) ||
                (sendModeType == SourceCommon.CEnumDefine.SendModeType.NotRegistered) ||
                (sendModeType == SourceCommon.CEnumDefine.SendModeType.NotRegistered) ||
                (sendModeType == SourceCommon.CEnumDefine.SendModeType.SipFax)
                )
            {
                return false;
            }
            return true;
        }
        #endregion

        #region 変換処理
        /// <summary>
        /// アドレス帳を変換する。
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <param name="dest">変換先データ</param>
        /// <returns>変換結果</returns>
        public static DestAddress.CAbbr ConvertItem(SourceAddress.CAbbr source, ref DestAddress.CAbbr dest)
        {
            // When the caller passes null, a new entry is created and handed back through ref, so
            // the caller's variable and the return value name the same object; a non-null dest is
            // overwritten in place. ReferLicence is always replaced by a new object set to Level
            // with group "0", and only the source level is carried over.
            if (dest == null) {
                dest = new DestAddress.CAbbr();
            }
            DestAddress.CAbbr destination = dest;

            // アドレス帳ID
            destination.AbbrNo = source.AbbrNo;
            // 宛先名称
            destination.Name = source.Name;
            // 検索キー
            destination.SearchKey = source.SearchKey;
            // このアドレス帳を使用する
            destination.IsWellUse = source.IsWellUse;
            // 宛先の通信設定を可能にする
            destination.EnableCommunicationSetting = source.EnableCommunicationSetting;
            
            // 問い合わせ許可
            destination.ReferLicence = new DestAddress.Parameter.CReferLicence();
            // 問い合わせ許可
            destination.ReferLicence.UseReferLicence = "Level";
            // 問い合わせ許可(レベル)
            destination.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            // 問い合わせ許可(グループ)
            destination.ReferLicence.ReferGroupNo = "0";

            // 宛先の設定
            DestAddress.Parameter.CSendConfiguration destSendConfiguration = destination.SendConfiguration;

            // Level設定
            destSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            //通知設定
            DestAddress.Parameter.CNotificationMode destNotificationMode = destSendConfiguration.NotificationMode;
            // From here the nested destination objects are read from the entry and filled in
            // place, so they must already exist on dest. The matching source objects must also be
            // non-null, or the access throws NullReferenceException.
            destNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            // 電子メール送信情報
            DestAddress.Parameter.CEmailInfo destEmailInfo = destSendConfiguration.EmailInfo;
            destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            destSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;


            DestAddress.Parameter.CAddressInfo destAddressInfo = destSendConfiguration.AddressInfo;
            destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // FTPモード設定
            DestAddress.Parameter.CFtpServerMode destFtpServerMode = destAddressInfo.FtpServerMode;
            // FTP settings, the password included, are copied exactly as stored.
            destFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            // SMBモード設定
            DestAddress.Parameter.CSmbMode destSmbMode = destAddressInfo.SmbMode;
            destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

                // BOXモード情報
                DestAddress.Parameter.CBoxMode destBoxMode = destAddressInfo.BoxMode;
            destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

                // FAXモード情報
                destAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

                // IFAXモード情報
                destAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

                // SipFAXモード情報
                destAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber; 
                
                // IPアドレスFAXモード情報
                DestAddress.Parameter.CIPAddressFaxMode destIPAddressFaxMode = destAddressInfo.IPAddressFaxMode;
                destIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                destIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
                
                // WebDAVモード情報
                DestAddress.Parameter.CWebDavMode destWebDavMode = destAddressInfo.WebDavMode;
                destWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                destWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                destWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                destWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                destWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                destWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                destWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

                // アドレス帳ID情報
                destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                //グループアドレス帳ID情報
                destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
                // Smime証明書情報
                destAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                destAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                destAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                // CertSize is copied as is and is not derived from CertData here.
                destAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                // S/M/IME情報
                destAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // FAXの設定する
            DestAddress.Parameter.CFaxConfiguration destFaxCofig = destination.FaxConfiguration;

            // XPF Model
            destFaxCofig.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            DestAddress.Parameter.CFaxCommonMode destFaxCommonMode = destFaxCofig.FaxCommonMode;
            // FAXCapability
            destFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            DestAddress.Parameter.CCommLine destFaxCommLine = destFaxCommonMode.CommLine;
            // CommLineIsAutoInfo
            destFaxCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            // CommLineLine
            destFaxCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            // ClIsOverseas
            destFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            // ECMMode
            destFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            // IsV34Modem
            destFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            // V34モードが有効な場合は、ECMモードをONにする
            if (destFaxCommonMode.IsV34ModemOFF == false && destFaxCommonMode.IsEcmOFF == true) {
                    // Example: a source with IsV34ModemOFF false and IsEcmOFF true ends with
                    // IsEcmOFF false. The check runs on the copied destination values, so V34 on
                    // always leaves ECM on in the result.
                    destFaxCommonMode.IsEcmOFF = false;
            }
            
            // FAXInOut
            DestAddress.Parameter.CInOutSide destInOutSide = destFaxCommonMode.InOutSide;
            destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            // 原稿の枚数
            destFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            // PollingIsCheck
            destFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            // FAXSndMode
            DestAddress.Parameter.CFaxSendMode destFaxSendMode = destFaxCofig.FaxSendMode;
            destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            
            DestAddress.Parameter.CTimer destTimer = destFaxSendMode.Timer;
            destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            DestAddress.Parameter.CTimeAccessValue destAccessValue = destTimer.TimeAccessValue;
            // TimerHour
            destAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            // TimerMinute
            destAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            // IFAXMode
            DestAddress.Parameter.CCapability destCapability = destFaxCofig.IfaxMode.Capability;
            destCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            
            // ResolutionCapability
            DestAddress.Parameter.CResolutionCapability destResolutionCapability = destCapability.ResolutionCapability;
            // The source resolution flags are strings. ChengeBoolean maps empty text to false and
            // parses the rest, so a value that is not a boolean word throws here and stops the
            // conversion of the whole entry.
            destResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            // PaperCapability
            DestAddress.Parameter.CPaperCapability destPaperCapability = destCapability.PaperCapability;
            destPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            // Compression
            DestAddress.Parameter.CCompression destCompression = destCapability.Compression;
            destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The flag is mapped through CCommon rather than assigned, because source and
            // destination use different enum types.
            destination.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            
            // dest and destination are the same object here.
            return dest;
        }

        #region ChengeBoolean
        /// <summary>
        /// 文字列をBooleanに変換して返却する
        /// </summary>
        /// <param name="strParam">変換する値</param>
        /// <returns> Boolean</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // Empty text yields false without parsing.
            if (strParam == "") {	// 設定値が空文字の時

                // falseを返却する
                    return false;
            }
            // 設定値が空文字以外の場合
            bool rt;
            // Convert.ToBoolean accepts "True" or "False" in any letter case and returns false for
            // null; any other text throws FormatException.
            rt = System.Convert.ToBoolean(strParam);
            return rt;

        }
        #endregion
        #endregion
        #endregion

        #region バージョン情報（マイグレーション用）

        #region リストアの関数
        /// <summary>
        /// リストア用の変換メソッド
        /// </summary>
        /// <param name="sourceList">変換元データのリスト</param>
        /// <returns>変換先のリスト</returns>
        public static DestAddress.CAbbrCollection Convert(SourceAddress.CAbbrCollection sourceList)
        {
            // リストを作る
            DestAddress.CAbbrCollection destList = new DestAddress.CAbbrCollection();

            // リスト分の変換
            foreach (SourceAddress.CAbbr source in sourceList)
            {
                // Unlike CreateCollection, no send-mode filter is applied, so every source entry
                // yields one destination entry in the same order.
                destList.Add(Convert(source));
            }
            return destList;
        }
        #endregion

        #region リストアから呼ばれている関数
        /// <summary>
        /// リストア用の変換メソッド
        /// （変換元アドレス帳->変換先アドレス帳へ変換）
        /// </summary>
        /// <param name="source">変換元アドレス帳</param>
        /// <returns>変換先アドレス帳</returns>
        public static DestAddress.CAbbr Convert(SourceAddress.CAbbr source)
        {
            DestAddress.CAbbr dest = new DestAddress.CAbbr();

            // Defaults are filled first, so any member the reflection transfer does not write
            // keeps its default value.
            dest.SetDefault(true);
            // dest is a class, so oDest refers to the same object and members that Transfer writes
            // through it are visible on dest.
            object oDest = dest;
            CTransferByReflection.Transfer(source, ref oDest, CTransferByReflection.CopyMethod.PropToField);
            // Replaces any EditFlag the transfer may have written with the mapped flag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion

        #endregion
    }
}
