/*
 * Converts V512s address-book entries (abbreviated destinations) into V727 entries.
 * CreateCollection and MoveCollection both go through ConvertItem, which copies field by field.
 * CreateCollection builds a new collection, while MoveCollection overwrites the Deleted or
 * NotRegistered slots of an existing one in place. Both skip entries whose send mode is
 * NotRegistered. The Convert overloads take a different path: SetDefault followed by a reflection
 * copy, with no send-mode filter. Every path maps EditFlag through CCommon.GetEditFlag.
 * ConvertItem writes into nested objects that dest must already hold.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V512stoV727.Address
{
    /// <summary>
    /// 宛先情報_個別の変換クラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 宛先帳コレクションを変換して作成します。
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換した宛先帳コレクション</returns>
        public static CAbbrCollection CreateCollection (DataObjectV512s.Device.Address.CAbbrCollection sourceList) {
            // The result starts empty, so an empty source list yields an empty collection.
            CAbbrCollection ret = new CAbbrCollection();

            foreach (DataObjectV512s.Device.Address.CAbbr source in sourceList) {
                // Null makes ConvertItem allocate a new V727 entry, so no two results share an
                // instance.
                DataObjectV727.Device.Address.CAbbr dest = null;
                // Rejected entries are simply left out. The result can therefore be shorter than
                // the source, and entries keep their source AbbrNo rather than being renumbered.
                if (IsEnableSendMode(source)) {
                    ret.Add(ConvertItem(source, ref dest));
                }
            }

            return ret;
        }

        /// <summary>
        /// 宛先帳コレクションを変換して、変換先コレクションの空き位置に格納します。
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <param name="destList">変換先</param>
        /// <param name="intStartIndex">空き位置を探し始める位置</param>
        /// <returns>格納した件数</returns>
        public static int MoveCollection (DataObjectV512s.Device.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex) {
            // Array.Resize on a null array creates a new one, so the list of free slots can grow
            // from nothing one element at a time.
            int[] freeIndexes = null;
            int freeCount = 0;
            int moveCount = 0;
            // The caller's collection itself is never replaced; only the entries at the free slots
            // are changed in place.
            CAbbrCollection destCollection = destList;

            // Nothing is moved when the start index is past the last slot; a start equal to Count -
            // 1 still reuses the final slot.
            if (intStartIndex <= destCollection.Count - 1) {
                //再利用できる位置を集める
                int lastIndex = destCollection.Count - 1;
                // Example: with Count 10, start 3 and slots 4 and 7 marked Deleted, freeIndexes
                // becomes [4, 7] and freeCount becomes 2.
                for (int index = intStartIndex; index <= lastIndex; index++) {
                    DataObjectV727.Device.Common.CEnumDefine.EEditFlag destFlag = destCollection[index].EditFlag;
                    if (destFlag == DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted
                        || destFlag == DataObjectV727.Device.Common.CEnumDefine.EEditFlag.NotRegistered) {
                        // Each hit grows the array by exactly one element, so freeIndexes.Length
                        // always equals freeCount.
                        Array.Resize(ref freeIndexes, freeCount + 1);
                        freeIndexes[freeCount] = index;
                        freeCount++;
                    }
                }

                // When no free slot is found, the source list is not read and 0 is returned.
                if (freeCount > 0) {
                    foreach (DataObjectV512s.Device.Address.CAbbr source in sourceList) {
                        DataObjectV512s.Device.Common.CEnumDefine.EEditFlag sourceFlag = source.EditFlag;
                        // Only sources marked Registered, Appended or Modified are moved; entries
                        // with any other flag are ignored.
                        if (sourceFlag == DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
                            || sourceFlag == DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended
                            || sourceFlag == DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified) {
                            // Once moveCount reaches freeCount, the remaining sources are dropped
                            // without error. In the example above, a third eligible source would
                            // not be stored, and the return value of 2 is the only sign of that.
                            if (moveCount < freeCount && IsEnableSendMode(source)) {
                                // The existing slot object is handed to ConvertItem, so it is
                                // filled in place. Its AbbrNo and other copied fields take the
                                // source's values, and any field ConvertItem does not set keeps
                                // the slot's old value.
                                DataObjectV727.Device.Address.CAbbr dest = destCollection[freeIndexes[moveCount]];
                                ConvertItem(source, ref dest);
                                moveCount++;
                            }
                        }
                    }
                }
            }

            // The result is 0 when the start index is beyond the last slot or when no slot is
            // free.
            return moveCount;
        }

        /// <summary>
        /// 送信可能な宛先モードかどうか
        /// </summary>
        /// <param name="source">宛先</param>
        /// <returns>送信可能な宛先モードかどうか</returns>
        private static bool IsEnableSendMode(DataObjectV512s.Device.Address.CAbbr source) {
            //本体がサポートしていない機能の宛先なので、弾く。
            switch(source.WhatIsMySendMode()) {
                // Only NotRegistered is rejected; every other send mode, including values not
                // listed here, counts as sendable through the default branch.
                case DataObjectV512s.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                    return false;
                default:
                    return true;                    
            }
        }

        /// <summary>
        /// 宛先情報_個別をV727の宛先情報_個別に変換します
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換後の変換先</returns>
        public static DataObjectV727.Device.Address.CAbbr ConvertItem (DataObjectV512s.Device.Address.CAbbr source, ref DataObjectV727.Device.Address.CAbbr dest) {
            // 変換先が存在しない場合は新しく変換先を作る
            if (null == dest) {
                // When a target is passed in, it is updated in place and is also the returned
                // object.
                dest = new DataObjectV727.Device.Address.CAbbr();
            }
            // These basic fields are copied without conversion.
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            //参照許可情報
            dest.ReferLicence = new CReferLicence();
            // The refer licence is always a new object, even for a reused target. Only
            // ReferPossibleLevel comes from the source; UseReferLicence is fixed to "Level" and
            // ReferGroupNo to "0".
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            //送信設定情報
            dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            //通知方法
            CNotificationMode notificationMode = dest.SendConfiguration.NotificationMode;
            // Only IsNotification and the email ToInfo are copied from the notification mode.
            notificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            notificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            //通知設定
            CEmailInfo emailInfo = dest.SendConfiguration.EmailInfo;
            emailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            emailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            //配信先受付方式
            dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            //宛先情報_送信種別
            CAddressInfo addressInfo = dest.SendConfiguration.AddressInfo;
            addressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            addressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            //FTPサーバ情報
            CFtpServerMode ftpServerMode = addressInfo.FtpServerMode;
            // FTP credentials and settings are copied unchanged from the source.
            ftpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            ftpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            ftpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            ftpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            ftpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            ftpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            ftpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            ftpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            //SMB情報
            CSmbMode smbMode = addressInfo.SmbMode;
            smbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            smbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            smbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            smbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            //ボックス情報
            CBoxMode boxMode = addressInfo.BoxMode;
            boxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            boxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            //FAX情報
            CFaxMode faxMode = addressInfo.FaxMode;
            faxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            //Iファクス情報
            addressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            // SIP fax only carries the phone number over.
            CSipFaxMode sipFaxMode = addressInfo.SipFaxMode;
            sipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            //IPアドレスファクス情報
            CIPAddressFaxMode ipAddressFaxMode = addressInfo.IPAddressFaxMode;

            ipAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            ipAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            //WedDAV情報
            CWebDavMode webDavMode = addressInfo.WebDavMode;
            webDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            webDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            webDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            webDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            webDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            webDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            webDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            //アドレス帳No
            addressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;

            //宛先グループ番号
            addressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            //S/MIME情報
            addressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            addressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            addressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            addressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            // SmimeData is assigned directly after the individual S/MIME setting fields.
            addressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            //FAX通信設定情報
            CFaxConfiguration faxConfiguration = dest.FaxConfiguration;

            //対応モデル
            faxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            //公衆網情報
            CFaxCommonMode faxCommonMode = faxConfiguration.FaxCommonMode;

            // Line, capability and option flags of the public fax network settings are copied
            // first; the V34 flag may be corrected right after.
            faxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            faxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            faxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            faxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            faxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            faxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            // V34とECMの有効化状態のリロケーション
            if (true == faxCommonMode.IsV34ModemOFF && true == faxCommonMode.IsEcmOFF) {
                // The combination where both ECM and V34 are off is not kept. Example: a source
                // with IsEcmOFF true and IsV34ModemOFF true yields IsEcmOFF true and IsV34ModemOFF
                // false, while the other three combinations pass through unchanged.
                faxCommonMode.IsV34ModemOFF = false;
            }
            // The rest of the common fax settings are copied only after the V34/ECM adjustment, so
            // that step reads only the two copied flags.
            faxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            faxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            faxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            faxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            //T30送信モード
            CFaxSendMode faxSendMode = faxConfiguration.FaxSendMode;
            faxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            faxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            faxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            faxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            faxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            //タイマー情報
            CTimer timer = faxSendMode.Timer;
            timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            CTimeAccessValue timeAccessValue = timer.TimeAccessValue;
            // Hour and minute are copied without any range check.
            timeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            timeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            faxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            faxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            //Iファクス通信情報_機種能力情報
            CCapability capability = faxConfiguration.IfaxMode.Capability;
            capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            //解像度能力情報
            CResolutionCapability resolutionCapability = capability.ResolutionCapability;
            // The source stores these resolution flags as strings while V727 uses bool, so each
            // one passes through ChengeBoolean.
            resolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            resolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            resolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            resolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            resolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            //原稿サイズ能力情報
            CPaperCapability paperCapability = capability.PaperCapability;
            // The paper width flags are already booleans on both sides and are copied directly.
            paperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            paperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            paperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            //圧縮形式能力情報
            CCompression compression = capability.Compression;
            // Compression flags are copied one to one.
            compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

			//書換えフラグ
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // This is the same instance as dest after the call, so callers may use either one.
            return dest;
        }
        /// <summary>
        /// 文字列の真偽値をboolに変換します。空文字はfalseとします。
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        private static bool ChengeBoolean(string strParam)
        {
            // Only the empty string is mapped to false here. Convert.ToBoolean returns false for
            // null, accepts "True" or "False" in any letter case, and throws FormatException for
            // any other text.
            if(strParam != "")
            {
                return System.Convert.ToBoolean(strParam);
            }

            return false;

        }

        /// <summary>
        /// 宛先帳コレクションを変換します。
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換した宛先帳コレクション</returns>
        public static CAbbrCollection Convert (DataObjectV512s.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, no send-mode filter is applied, so every source entry
            // appears in the result in the same order.
            CAbbrCollection ret = new CAbbrCollection();
            foreach (DataObjectV512s.Device.Address.CAbbr source in sourceList) {
                ret.Add(Convert(source));
            }
            return ret;
        }

        /// <summary>
        /// 宛先情報_個別をV727の宛先情報_個別に変換します
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換後の変換先</returns>
        public static DataObjectV727.Device.Address.CAbbr Convert (DataObjectV512s.Device.Address.CAbbr source) 
        {
            // SetDefault runs before the reflection copy, so any member the copy does not reach
            // keeps the value set here.
            DataObjectV727.Device.Address.CAbbr dest = new DataObjectV727.Device.Address.CAbbr();
            dest.SetDefault(true);

            // Transfer takes a ref object, so dest is passed through an object variable. Only
            // changes made to that same instance reach dest; if Transfer stored a different object
            // into destObject, dest would still refer to the original.
            object destObject = dest;
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.PropToField);

			//書換えフラグ
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // EditFlag has been set explicitly after the reflection copy, so the mapped flag wins
            // over whatever the copy wrote.
            return dest;
        }
    }
}
