/*
 * Converts personal abbreviated-dial entries from V711 objects into V54 objects. CreateCollection
 * builds a new list, keeping only entries that IsEnableSendMode accepts, and fills each one field
 * by field through ConvertItem. MoveCollection fills existing destination entries instead: from a
 * start index it collects the slots flagged Appended or Modified and overwrites them in order with
 * eligible source entries. The two Convert overloads skip the send-mode filter and copy by
 * reflection onto a defaulted object. Every path finishes by mapping the edit flag through
 * CCommon.GetEditFlag, so the destination flag always follows the source flag rather than any
 * earlier value.
 */
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV54.Common;
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV54.Address
{
    /// <summary>
    /// 個人短縮モデル作成クラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 個人短縮コレクション作成
        /// </summary>
        /// <param name="sourceList">変換元コレクション</param>
        /// <returns>変換後のコレクション</returns>
        public static DataObjectV54.Device.Address.CAbbrCollection CreateCollection(DataObjectV711.Device.Address.CAbbrCollection sourceList)
        {
            // コレクションの生成
            DataObjectV54.Device.Address.CAbbrCollection retVal = new DataObjectV54.Device.Address.CAbbrCollection();

            // 個人短縮コレクションの生成
            foreach (DataObjectV711.Device.Address.CAbbr source in sourceList)
            {
                // Reset to null on every pass so ConvertItem allocates a fresh V54 entry each time
                // instead of overwriting the previous entry's object.
                DataObjectV54.Device.Address.CAbbr dest = null;

                // 個人短縮モデルの変換
                // 送信モードが Unknown と DDNS と E_Mail の場合は除外する。
                if (IsEnableSendMode(source))
                {
                    // ConvertItem returns the object it placed in dest, so the newly created entry
                    // is what gets added. Source order is kept, and an empty source list gives an
                    // empty collection.
                    retVal.Add(ConvertItem(source, ref dest));
                }
            }

            return retVal;
        }

        /// <summary>
        /// 個人短縮コレクション移行
        /// </summary>
        /// <param name="sourceList">変換元コレクション</param>
        /// <param name="destList">変換後コレクション</param>
        /// <param name="intStartIndex">開始位置</param>
        /// <returns>移行した件数</returns>
        public static int MoveCollection(DataObjectV711.Device.Address.CAbbrCollection sourceList, ref DataObjectV54.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Stays null until the first matching slot; Array.Resize on a null array creates a new
            // one. The array is grown by one per match, so it ends with exactly intAdd indexes in
            // ascending order.
            int[] indexlist = null;
            // intAdd counts the collected destination slots; intMove counts the slots actually
            // overwritten and is the return value.
            int intAdd = 0;
            int intMove = 0;

            // The ref parameter is never reassigned, so every change lands on entries already held
            // by the caller's collection. A start index past the last slot, or an empty
            // destination, skips all work and returns 0.
            DataObjectV54.Device.Address.CAbbrCollection destColl = destList;
            // With intStartIndex equal to Count - 1 only the last slot is scanned.
            if (intStartIndex <= destColl.Count - 1)
            {
                // 追加、置換するindexを抽出
                for (int i = intStartIndex; i <= destColl.Count - 1; i++)
                {
                    // Only slots flagged Appended or Modified are collected; any other flag is
                    // passed over. Example: flags Registered, Appended, Registered, Modified at
                    // indexes 0 to 3 with start index 1 give indexlist {1, 3} and intAdd 2.
                    switch (destColl[i].EditFlag)
                    {
                        case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified:
                            Array.Resize(ref indexlist, intAdd + 1);
                            indexlist[intAdd] = i;
                            intAdd = intAdd + 1;
                            break;
                    }
                }

                // With no collected slots the source list is not read at all and 0 is returned.
                if (intAdd > 0)
                {
                    foreach (DataObjectV711.Device.Address.CAbbr source in sourceList)
                    {
                        // Source entries flagged Registered, Appended or Modified are candidates;
                        // entries with any other flag are never moved and do not use up a slot.
                        switch (source.EditFlag)
                        {
                            // 送信モードが Unknown と DDNS と E_Mail の場合は除外する。
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // Both conditions must hold, so an entry with a rejected send mode
                                // is skipped without advancing intMove. Tracing the example with
                                // slots {1, 3} and three eligible sources: the first fills slot 1,
                                // the second fills slot 3, and the third is ignored, so the method
                                // returns 2.
                                if (intMove < intAdd && IsEnableSendMode(source))
                                {
                                    // The nth eligible source entry fills the nth collected slot.
                                    // Eligible sources beyond the number of slots are not moved.
                                    DataObjectV54.Device.Address.CAbbr dest = destColl[indexlist[intMove]];
                                    // dest is the existing entry, so ConvertItem writes into it in
                                    // place and does not allocate. Its edit flag is replaced by
                                    // the mapped source flag.
                                    ConvertItem(source, ref dest);
                                    intMove++;
                                }
                                break;
                        }
                    }
                }
            }

            // 件数を返す
            return intMove;
        }

        /// <summary>
        /// 個人短縮モデル変換条件
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        private static bool IsEnableSendMode(DataObjectV711.Device.Address.CAbbr source)
        {
            // The decision rests entirely on the source entry's own WhatIsMySendMode result.
            DataObjectV711.Device.Common.CEnumDefine.SendModeType result = source.WhatIsMySendMode();
            // Entries whose mode is NotRegistered or Email are rejected; every other mode passes.
            // CreateCollection and MoveCollection apply this filter; the Convert overloads do not.
            if (result == DataObjectV711.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                result == DataObjectV711.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                result == DataObjectV711.Device.Common.CEnumDefine.SendModeType.Email)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// 個人短縮モデル作成
        /// </summary>
        /// <param name="source">変換元個人短縮モデル</param>
        /// <param name="dest">変換後個人短縮モデル</param>
        /// <returns>変換後個人短縮モデル</returns>
        public static DataObjectV54.Device.Address.CAbbr ConvertItem(DataObjectV711.Device.Address.CAbbr source, ref DataObjectV54.Device.Address.CAbbr dest)
        {
            // インスタンスを生成
            if (null == dest)
            {
                // A new entry is created only when the caller passes null. Otherwise the given
                // object is filled in place, and that same reference is both left in dest and
                // returned.
                dest = new DataObjectV54.Device.Address.CAbbr();
            }

            DataObjectV54.Device.Address.CAbbr retVal = dest;

            // createSetting
            retVal.AbbrNo = source.AbbrNo;
            retVal.Name = source.Name;
            retVal.SearchKey = source.SearchKey;
            retVal.IsWellUse = source.IsWellUse;
            retVal.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is always replaced by a new object, so any licence data already on a
            // reused dest is discarded. The usage type is fixed to "Level" and the group number to
            // "0"; only the possible level comes from the source.
            retVal.ReferLicence = new DataObjectV54.Device.Address.Parameter.CReferLicence();
            retVal.ReferLicence.UseReferLicence = "Level";
            retVal.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            retVal.ReferLicence.ReferGroupNo = "0";

            // 送信設定および通知設定
            var dstSendConf = retVal.SendConfiguration;
            // The send configuration and its nested objects are not created here. They are read
            // from dest and written into, so they must already exist on the V54 entry. Every
            // source sub-object is likewise dereferenced without a null check.
            dstSendConf.SendGroup = source.SendConfiguration.SendGroup;
            var dstNotification = dstSendConf.NotificationMode;
            dstNotification.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            dstNotification.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            var dstEmailInfo = dstSendConf.EmailInfo;
            dstEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            dstEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            dstSendConf.TargetAddressType = source.SendConfiguration.TargetAddressType;
            var dstAddrInfo = dstSendConf.AddressInfo;
            dstAddrInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            dstAddrInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // All mode blocks (FTP, SMB, box, fax, IFAX, SIP fax, IP-address fax, WebDAV) are
            // copied whatever SendMode holds, so unused modes carry their source values across as
            // well.
            var dstFtpServ = dstAddrInfo.FtpServerMode;
            dstFtpServ.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            dstFtpServ.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            dstFtpServ.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            dstFtpServ.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            dstFtpServ.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            dstFtpServ.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            dstFtpServ.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            dstFtpServ.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            var dstSmb = dstAddrInfo.SmbMode;
            dstSmb.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            dstSmb.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            dstSmb.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            dstSmb.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            var dstBox = dstAddrInfo.BoxMode;
            dstBox.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            dstBox.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            dstAddrInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            dstAddrInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            dstAddrInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            var dstIpaddFax = dstAddrInfo.IPAddressFaxMode;
            dstIpaddFax.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            dstIpaddFax.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            var dstWebDav = dstAddrInfo.WebDavMode;
            dstWebDav.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            dstWebDav.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            dstWebDav.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            dstWebDav.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            dstWebDav.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            dstWebDav.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            dstWebDav.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            dstAddrInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            dstAddrInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            dstAddrInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            dstAddrInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            dstAddrInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            dstAddrInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            dstAddrInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // FAX転送設定
            var dstFaxConfiguration = retVal.FaxConfiguration;
            // Only the network fax model is taken from the source's network fax settings.
            dstFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            // FAX送信共通設定
            var dstFaxCommon = dstFaxConfiguration.FaxCommonMode;
            dstFaxCommon.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            var dstFaxCommCommLine = dstFaxCommon.CommLine;
            dstFaxCommCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            dstFaxCommCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            dstFaxCommon.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            dstFaxCommon.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            dstFaxCommon.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            var dstFaxCommInOutSide = dstFaxCommon.InOutSide;
            dstFaxCommInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            dstFaxCommInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            dstFaxCommon.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            dstFaxCommon.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            // FAX送信設定
            var dstFaxSendMode = dstFaxConfiguration.FaxSendMode;
            dstFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            dstFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            dstFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            dstFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            dstFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            var dstFaxSendTimer = dstFaxSendMode.Timer;
            dstFaxSendTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            var dstFaxSendTimerValue = dstFaxSendTimer.TimeAccessValue;
            dstFaxSendTimerValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            dstFaxSendTimerValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            dstFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            dstFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            // IFAX送信設定
            var dstIfaxCapability = dstFaxConfiguration.IfaxMode.Capability;
            dstIfaxCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            var dstIfaxCapabilityReso = dstIfaxCapability.ResolutionCapability;
            // The source resolution flags are strings and go through ChengeBoolean, so an empty
            // value becomes false while other text is parsed.
            dstIfaxCapabilityReso.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            dstIfaxCapabilityReso.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            dstIfaxCapabilityReso.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            dstIfaxCapabilityReso.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            dstIfaxCapabilityReso.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            var dstIfaxCapabilityFaxOriginalWidth = dstIfaxCapability.PaperCapability;
            // The paper-width flags and the compression flags below are already booleans and are
            // copied directly.
            dstIfaxCapabilityFaxOriginalWidth.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            dstIfaxCapabilityFaxOriginalWidth.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            dstIfaxCapabilityFaxOriginalWidth.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            var dstIfaxCapabilityComp = dstIfaxCapability.Compression;
            dstIfaxCapabilityComp.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            dstIfaxCapabilityComp.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            dstIfaxCapabilityComp.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            dstIfaxCapabilityComp.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // 編集フラグ
            retVal.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // 返却
            return dest;
        }

        /// <summary>
        /// true false判定
        /// </summary>
        /// <param name="strParam">対象文字列</param>
        /// <returns>変換済み</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string returns false without being parsed.
            if ("" == strParam)
            {
                return false;
            }
            else
            {
                // Convert.ToBoolean accepts "True" or "False" in any case, returns false for null,
                // and throws FormatException for any other text such as "1"; that exception
                // propagates out of ConvertItem.
                return System.Convert.ToBoolean(strParam);
            }

        }

        /// <summary>
        /// 短縮データ.アドレス.個人短縮 変換
        /// </summary>
        /// <param name="sourceList">変換元モデル</param>
        /// <returns>変換後モデル</returns>
        public static DataObjectV54.Device.Address.CAbbrCollection Convert(DataObjectV711.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, no send-mode filter is applied, so each source entry yields
            // exactly one destination entry, in the same order.
            DataObjectV54.Device.Address.CAbbrCollection retVal = new DataObjectV54.Device.Address.CAbbrCollection();

            foreach (DataObjectV711.Device.Address.CAbbr source in sourceList)
            {
                // Calls the single-entry overload below, not ConvertItem.
                retVal.Add(Convert(source));
            }

            return retVal;
        }

        /// <summary>
        /// 短縮データ.アドレス.個人短縮 変換
        /// </summary>
        /// <param name="source">変換元モデル</param>
        /// <returns>変換後モデル</returns>
        public static DataObjectV54.Device.Address.CAbbr Convert(DataObjectV711.Device.Address.CAbbr source)
        {
            var retVal = new DataObjectV54.Device.Address.CAbbr();
            // Defaults are applied first, so any property the reflection copy does not reach keeps
            // its default value.
            retVal.SetDefault(true);

            // 個人短縮 変換
            object target = retVal;
            // Source fields are copied onto the destination's properties. The typed retVal is
            // still used afterwards, and the edit flag set next overrides whatever the transfer
            // wrote for it.
            CTransferByReflection.Transfer(source, ref target, CTransferByReflection.CopyMethod.FieldToProp);

            // 個人短縮.編集フラグ 変換
            retVal.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // 返却する
            return retVal;
        }
    }
}
