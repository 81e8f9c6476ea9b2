/*
 * Converts address-book entries from the version-74 model to version 79. CreateCollection builds a
 * new list and drops entries that IsEnableSendMode rejects. MoveCollection writes converted
 * entries into an existing list, pairing each qualifying source entry with the next destination
 * slot flagged as modified or appended. Both go through ConvertItem, which copies fields by hand
 * into a new or supplied object. The Convert overloads convert every entry without filtering,
 * using a reflection-based transfer into an object prepared by SetDefault(true), and every path
 * sets the edit flag last through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V74toV79.Common;
//DataObject
using DataObjectV74 = DRADEVIO.bt.psa.v4.DataObjectV74;
using DataObjectV79 = DRADEVIO.bt.psa.v4.DataObjectV79;
// T74 -> T79

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V74toV79.Address
{
    /// <summary>
    ///		アドレスセットリストのデータコンバータ
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        ///		データコレクション作成
        /// </summary>
        /// <param name="sourceList">変換元オブジェクト</param>
        /// <returns>変換先オブジェクト</returns>
        public static DataObjectV79.Device.Address.CAbbrCollection CreateCollection(DataObjectV74.Device.Address.CAbbrCollection sourceList)
        {
            // Entries are appended in source order; the result is shorter than sourceList when
            // entries are filtered, and an empty source gives an empty list.
            DataObjectV79.Device.Address.CAbbrCollection destList = new DataObjectV79.Device.Address.CAbbrCollection();
            foreach (DataObjectV74.Device.Address.CAbbr source in sourceList)
            {
                // Reset to null on each pass so ConvertItem creates a fresh object for every entry
                // instead of overwriting the previous one.
                DataObjectV79.Device.Address.CAbbr dest = null;
                // SendModeがNoSendModeの場合保存しない
                if (IsEnableSendMode(source))
                {
                    destList.Add(ConvertItem(source, ref dest));
                }
            }
            return destList;
        }
        /// <summary>
        ///		データコレクション変換
        /// </summary>
        /// <param name="sourceList">変換元オブジェクト</param>
        /// <param name="destList">変換先オブジェクト</param>
        /// <param name="intStartIndex">変換開始インデックス</param>
        /// <returns>変換したデータの数</returns>
        public static int MoveCollection(DataObjectV74.Device.Address.CAbbrCollection sourceList, ref DataObjectV79.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Starts null and grows by one each time a target index is recorded; Array.Resize on a
            // null reference creates the array.
            int[] arrModifyIndex = null;
            // Number of target indexes recorded, which is also the next free position in
            // arrModifyIndex.
            int intModifyIndexLastIndex = 0;
            // Number of destination slots filled so far; it is both the return value and the
            // position in arrModifyIndex of the next slot to fill.
            int intCount = 0;
            // Nothing is written when intStartIndex points beyond the last entry; for example,
            // with 5 entries only start indexes 0 to 4 are processed, and 0 is returned otherwise.
            if (intStartIndex <= destList.Count - 1)
            {
                // SendModeがNoSendModeの場合保存しない
                // 変更された箇所のみ保存対象とする為のインデックス配列を取得する
                for (int intCopyIndex = intStartIndex; intCopyIndex <= destList.Count - 1; intCopyIndex++)
                {
                    // Only Modified and Appended destination entries become targets, and any other
                    // flag leaves that slot untouched. For example, with flags Registered,
                    // Modified, Registered, Appended and start index 0, the targets are indexes 1
                    // and 3.
                    switch (destList[intCopyIndex].EditFlag)
                    {
                        // 編集or追加
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                            // Growing by one per match keeps the array exactly as long as the
                            // number of targets.
                            Array.Resize<int>(ref arrModifyIndex, intModifyIndexLastIndex + 1);
                            arrModifyIndex[intModifyIndexLastIndex] = intCopyIndex;
                            intModifyIndexLastIndex++;
                            break;
                    }
                }
                // 保存対象がある場合処理を行う
                if (intModifyIndexLastIndex > 0)
                {
                    // Source entries are walked from the beginning regardless of intStartIndex and
                    // matched to targets in order: in the example, the first qualifying source
                    // entry fills index 1 and the second fills index 3.
                    foreach (DataObjectV74.Device.Address.CAbbr source in sourceList)
                    {
                        // Stops once every target is filled, so surplus source entries are
                        // ignored; if the source runs out first, the remaining targets keep their
                        // old values and the count returned is below the number of targets.
                        if (intCount >= intModifyIndexLastIndex)
                        {
                            break;
                        }
                        // Source entries with any other edit flag are skipped and use up no target
                        // slot.
                        switch (source.EditFlag)
                        {
                            // 編集or非編集or追加
                            case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended:
                                // SendModeがNoSendModeの場合保存しない
                                if (IsEnableSendMode(source))
                                {
                                    // CAbbr is a reference type, so ConvertItem writes into the
                                    // object destList holds at that index; the list slot itself is
                                    // not reassigned.
                                    DataObjectV79.Device.Address.CAbbr destAbbrItem = destList[arrModifyIndex[intCount]];
                                    ConvertItem(source, ref destAbbrItem);
                                    // Advanced only when a conversion actually happened, so
                                    // filtered entries leave no gaps among the targets.
                                    intCount++;
                                }
                                break;
                        }
                    }
                }
            }
            // Returns 0 when the start index is out of range or no target slots were found.
            return intCount;
        }
        /// <summary>
        ///		送信モードによる変換可否取得
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <returns>変換可否</returns>
        private static bool IsEnableSendMode(DataObjectV74.Device.Address.CAbbr source)
        {
            // 送信モードが"NoSendMode"は履歴としてUnityで保存せず
            // Unityのアドレスセットリストにも含めない
            // "FacsOrWebDavMode"は情報提供アプリV2にて拡張機能が
            // リリースされるまで共存のため保存はしない
            DataObjectV74.Device.Common.CEnumDefine.SendModeType eSendMode = source.WhatIsMySendMode();
            if (eSendMode == DataObjectV74.Device.Common.CEnumDefine.SendModeType.NotRegistered
                || (eSendMode == DataObjectV74.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    || eSendMode == DataObjectV74.Device.Common.CEnumDefine.SendModeType.NotRegistered))
            {
                // A false result makes both CreateCollection and MoveCollection skip the entry.
                return false;
            }
            return true;
        }
        /// <summary>
        ///		アドレスセット変換
        /// </summary>
        /// <param name="source">設定値</param>
        /// <param name="dest">設定値</param>
        /// <returns></returns>
        public static DataObjectV79.Device.Address.CAbbr ConvertItem(DataObjectV74.Device.Address.CAbbr source, ref DataObjectV79.Device.Address.CAbbr dest)
        {
            // A null dest gets a new object; a non-null dest, as MoveCollection passes, is
            // overwritten in place, and the ref and the return value then refer to the same
            // object.
            if (dest == null)
            {
                dest = new DataObjectV79.Device.Address.CAbbr();
            }
            // 共通
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // 参照可能ライセンス
            dest.ReferLicence = new DataObjectV79.Device.Address.Parameter.CReferLicence();
            // The reference licence is always rebuilt with the use mode fixed to "Level" and the
            // group number to "0"; only ReferPossibleLevel comes from the source, so earlier
            // licence settings on a reused dest are discarded.
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";
            // 送信設定
            DataObjectV79.Device.Address.Parameter.CSendConfiguration destSendConfig = dest.SendConfiguration;
            // From here on the nested objects of dest are read and written into but never created,
            // so dest must already hold non-null SendConfiguration, NotificationMode, AddressInfo,
            // FaxConfiguration and their children, as must the source, or a NullReferenceException
            // is thrown.
            destSendConfig.SendGroup = source.SendConfiguration.SendGroup;
            // 通知モード
            DataObjectV79.Device.Address.Parameter.CNotificationMode destNotifyMode = destSendConfig.NotificationMode;
            destNotifyMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destNotifyMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            // メール件名本文
            DataObjectV79.Device.Address.Parameter.CEmailInfo destEmailInfo = destSendConfig.EmailInfo;
            destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            destSendConfig.TargetAddressType = source.SendConfiguration.TargetAddressType;
            // 宛先情報
            DataObjectV79.Device.Address.Parameter.CAddressInfo destAddressInfo = destSendConfig.AddressInfo;
            destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            // FTP
            DataObjectV79.Device.Address.Parameter.CFtpServerMode destFtpServerMode = destAddressInfo.FtpServerMode;
            destFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            // SMB
            DataObjectV79.Device.Address.Parameter.CSmbMode destSmbMode = destAddressInfo.SmbMode;
            destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            // ボックス
            DataObjectV79.Device.Address.Parameter.CBoxMode destBoxMode = destAddressInfo.BoxMode;
            destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            // Fax
            destAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            // iFax
            destAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            // SipFax
            destAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            // IPアドレスFax
            DataObjectV79.Device.Address.Parameter.CIPAddressFaxMode destIPAddressFaxMode = destAddressInfo.IPAddressFaxMode;
            destIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            // WebDAV
            DataObjectV79.Device.Address.Parameter.CWebDavMode destWebDavMode = destAddressInfo.WebDavMode;
            destWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            //アドレス帳番号
            destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            //グループ帳番号
            destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            // S/MIME
            destAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            destAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            destAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            // Fax設定
            DataObjectV79.Device.Address.Parameter.CFaxConfiguration destFaxConfiguration = dest.FaxConfiguration;
            // Fax settings follow the same pattern: each value is copied one to one into
            // sub-objects that dest already has.
            destFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            // Fax共通
            DataObjectV79.Device.Address.Parameter.CFaxCommonMode destFaxCommonMode = destFaxConfiguration.FaxCommonMode;
            destFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            DataObjectV79.Device.Address.Parameter.CCommLine destCommLine = destFaxCommonMode.CommLine;
            destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            destFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            destFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            destFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            DataObjectV79.Device.Address.Parameter.CInOutSide destInOutSide = destFaxCommonMode.InOutSide;
            destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            destFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            destFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            // Fax送信
            DataObjectV79.Device.Address.Parameter.CFaxSendMode destFaxSendMode = destFaxConfiguration.FaxSendMode;
            destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            DataObjectV79.Device.Address.Parameter.CTimer destTimer = destFaxSendMode.Timer;
            destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            DataObjectV79.Device.Address.Parameter.CTimeAccessValue destTimeAccessValue = destTimer.TimeAccessValue;
            destTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            destTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            // Ifax
            DataObjectV79.Device.Address.Parameter.CCapability destCapability = destFaxConfiguration.IfaxMode.Capability;
            destCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            DataObjectV79.Device.Address.Parameter.CResolutionCapability destResolutionCapability = destCapability.ResolutionCapability;
            // The source holds the resolution flags as strings, which ChengeBoolean turns into
            // booleans; a value that is neither empty nor true or false makes the whole conversion
            // throw.
            destResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            DataObjectV79.Device.Address.Parameter.CPaperCapability destPaperCapability = destCapability.PaperCapability;
            destPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            DataObjectV79.Device.Address.Parameter.CCompression destCompression = destCapability.Compression;
            destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // Set last, so entries reused by MoveCollection end up with the flag mapped from the
            // source entry they were filled from.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        ///     文字列を論理に変換
        /// </summary>
        /// <param name="strParam">文字列</param>
        /// <returns>論理値</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string counts as false without parsing.
            if (strParam == "")
            {
                return false;
            }
            // Convert.ToBoolean ignores case and surrounding white space, so "TRUE" or " false "
            // parse; it returns false for null and throws FormatException for anything else, such
            // as "1".
            return System.Convert.ToBoolean(strParam);
        }


        /// <summary>
        ///		データコレクション一括作成
        /// </summary>
        /// <param name="sourceList">変換元オブジェクト</param>
        /// <returns>変換先オブジェクト</returns>
        public static DataObjectV79.Device.Address.CAbbrCollection Convert(DataObjectV74.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, nothing is filtered here, so the result has exactly as many
            // entries as sourceList, in the same order.
            DataObjectV79.Device.Address.CAbbrCollection destList = new DataObjectV79.Device.Address.CAbbrCollection();
            foreach (DataObjectV74.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }
        /// <summary>
        ///		アドレスセット一括変換
        /// </summary>
        /// <param name="source">設定値</param>
        /// <returns></returns>
        public static DataObjectV79.Device.Address.CAbbr Convert(DataObjectV74.Device.Address.CAbbr source)
        {
            // A new object is always created; this overload never fills an existing one.
            DataObjectV79.Device.Address.CAbbr dest = new DataObjectV79.Device.Address.CAbbr();
            // リフレクションコピー用に「SetDefault(true)」でコレクション生成しておく
            dest.SetDefault(true);
            // プロパティをフィールドに属性チェックを行いながらコピー
            object destObj = dest;
            // Transfer takes an object by ref, hence destObj; it starts out as the same instance
            // as dest, and dest is what gets returned.
            CTransferByReflection.Transfer(source, ref destObj, CTransferByReflection.CopyMethod.PropToField);
            // Set after the transfer so the mapped flag overrides whatever the reflection copy
            // wrote.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
