/*
 * Converts address-book entries from the V515s model into the V79 model, either into new
 * collections or into entries that already exist. CreateCollection and MoveCollection pass source
 * entries through IsEnableSendMode and copy each accepted one field by field with ConvertItem,
 * which can fill a new or an existing destination. MoveCollection pairs updatable destination
 * slots with updatable source entries in order and overwrites them in place. The two Convert
 * overloads take a different path: they copy every entry, with no send-mode filter, through a
 * reflection-based transfer onto a defaulted object. All members are static and keep no state
 * between calls.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V515stoV79.Address {
    /// <summary>
    /// アドレス
    /// </summary>
    public class CAbbr {

        /// <summary>
        /// コレクション作成
        /// </summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <returns>変換先ヘッダーリスト</returns>
        /// <remarks>変換先ヘッダーリストは新規に作成され返される</remarks>
        public static DataObjectV79.Device.Address.CAbbrCollection CreateCollection(DataObjectV515s.Device.Address.CAbbrCollection sourceList) {
            // The destination collection is always new. An empty sourceList yields an empty
            // collection, and a null one makes the foreach throw a NullReferenceException.
            DataObjectV79.Device.Address.CAbbrCollection colDest = new DataObjectV79.Device.Address.CAbbrCollection();
            foreach (DataObjectV515s.Device.Address.CAbbr sourceAbbr in sourceList) {
                // destAbbr is reset to null for every entry, so ConvertItem creates a fresh object
                // instead of overwriting the previous one.
                DataObjectV79.Device.Address.CAbbr destAbbr = null;
                //コネクタ:FTP→Fao転送はできません。
                if (IsEnableSendMode(sourceAbbr)) {
                    colDest.Add(ConvertItem(sourceAbbr, ref destAbbr));
                }
            }
            return colDest;
        }

        /// <summary>
        /// コレクションコピー
        /// </summary>
        /// <param name="sourceList">コピー元リスト</param>
        /// <param name="destList">コピー先リスト</param>
        /// <returns>コピー成功件数</returns>
        /// <remarks>リストのコピーを行う。</remarks>
        public static int MoveCollection(
            DataObjectV515s.Device.Address.CAbbrCollection sourceList,
            ref DataObjectV79.Device.Address.CAbbrCollection destList,
            int intStartIndex) {
            // Overwrites existing destination entries in place rather than adding new ones. It
            // first collects the positions from intStartIndex onward whose EditFlag is Appended or
            // Modified. It then walks sourceList and writes each Registered or Deleted entry with
            // a usable send mode into the next collected position. Example: destination flags
            // [Registered, Appended, Modified, Appended] with intStartIndex 1 give positions [1,
            // 2, 3]. Sources [Registered, Registered with mode NotRegistered, Deleted] fill
            // position 1 from the first source and position 2 from the third, so 2 is returned and
            // position 3 is untouched.
            int countOfSuccess = 0;
            int[] indexList = null;
            int listCount = 0;
            int listIndex = 0;
            // The do/while(false) block runs exactly once; it lets break leave early and still
            // reach the single return.
            do {
                // With no items at or after intStartIndex the method copies nothing
                // and returns 0; for example, with Count 5 an intStartIndex of 5 or more stops
                // here.
                if (intStartIndex > destList.Count - 1) {
                    break;
                }
                // 同じ件数が有るためIndex保存
                for (int index = intStartIndex; index <= destList.Count - 1; index++) {
                    DataObjectV79.Device.Common.CEnumDefine.EEditFlag iFlag = destList[index].EditFlag;
                    switch (iFlag) {
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                            // falls through
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // 更新対象
                            int[] tmpIndexList = indexList;
                            // The index array grows by one slot per match, and the earlier
                            // positions are copied across. The Math.Min bound always equals the
                            // old length, because listCount equals it at this point.
                            indexList = new int[(listCount + 1)];
                            if (null != tmpIndexList) {
                                Array.Copy(tmpIndexList, indexList, Math.Min(listCount+1, tmpIndexList.Length));
                            }
                            indexList[listCount] = index;
                            listCount++;
                            break;
                        default:
                            break;
                    }
                }
                // With no Appended or Modified destination entries there is nowhere to write, so
                // nothing from sourceList is converted.
                if (listCount <= 0) {
                    break;
                }
                // 件数のコピー
                foreach (DataObjectV515s.Device.Address.CAbbr sourceAbbr in
                     sourceList) {
                    // Stops once every collected position has been filled, so surplus source
                    // entries are ignored. If the sources run out first, the remaining positions
                    // stay unchanged.
                    if (listIndex >= listCount) {
                        break;
                    }
                    switch (sourceAbbr.EditFlag) {
                        case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Registered:
                            // falls through
                        case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            // falls through
                            // 更新対象
                            if (IsEnableSendMode(sourceAbbr)) {
                                // The existing destination object is passed, so ConvertItem writes
                                // into the entry held by destList instead of creating a new one.
                                // destList itself is never reassigned.
                                DataObjectV79.Device.Address.CAbbr destAbbr =
                                    destList[indexList[listIndex]];
                                ConvertItem(sourceAbbr, ref destAbbr);
                                // Skipped sources do not advance listIndex, so the next accepted
                                // source takes the same position.
                                listIndex++;
                                countOfSuccess++;
                            }
                            break;
                        default:
                            break;
                    }
                } // foreach
            } while (false);
            //終了
            return countOfSuccess;
        }

        /// <summary>
        /// 送信モードが使用可能かを判定する。
        /// </summary>
        /// <param name="source">変換元項目データ</param>
        /// <returns>使用可能かどうか</returns>
        /// <remarks>True=使用可能</remarks>
        private static bool IsEnableSendMode(DataObjectV515s.Device.Address.CAbbr source) {
            // Only NotRegistered counts as unusable; every other send mode value returns true.
            var mySendMode = source.WhatIsMySendMode();
            switch (mySendMode) {
                case DataObjectV515s.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                    return false;
            }
            return true;
        }

        /// <summary>
        /// コレクションの1項目をコピー
        /// </summary>
        /// <param name="source">コピー元項目データ</param>
        /// <param name="dest">コピー先項目データ</param>
        /// <returns>変換先項目データ</returns>
        /// <remarks>変換先項目データがnullの場合は新規に作成され返される</remarks>
        public static DataObjectV79.Device.Address.CAbbr ConvertItem(
            DataObjectV515s.Device.Address.CAbbr source,
            ref DataObjectV79.Device.Address.CAbbr dest) {
            // A null dest is replaced by a new object and handed back through the ref parameter. A
            // non-null dest is updated in place, and the return value is that same object either
            // way.
            if (null == dest) {
                dest = new DataObjectV79.Device.Address.CAbbr();
            }
            DataObjectV79.Device.Address.CAbbr addressAbbr = dest;
            addressAbbr.AbbrNo = source.AbbrNo;
            addressAbbr.Name = source.Name;
            addressAbbr.SearchKey = source.SearchKey;
            addressAbbr.IsWellUse = source.IsWellUse;
            addressAbbr.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is always replaced with a new object. UseReferLicence is fixed at
            // "Level" and ReferGroupNo at "0", and only ReferPossibleLevel comes from the source,
            // so the source's other two values are not carried over. source.ReferLicence must not
            // be null.
            addressAbbr.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CReferLicence();
            addressAbbr.ReferLicence.UseReferLicence = "Level";
            addressAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            addressAbbr.ReferLicence.ReferGroupNo = "0";

            // From here on the nested objects (SendConfiguration, NotificationMode, AddressInfo
            // and the per-mode objects) are read from dest and written into, not created. dest
            // must therefore already hold non-null instances of them, or a NullReferenceException
            // is thrown. The same holds for the matching source objects.
            DataObjectV79.Device.Address.Parameter.CSendConfiguration addressAbbrSend =
                addressAbbr.SendConfiguration;
            addressAbbrSend.SendGroup = source.SendConfiguration.SendGroup;

            DataObjectV79.Device.Address.Parameter.CNotificationMode addressAbbrTo = addressAbbrSend.NotificationMode;
            addressAbbrTo.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            addressAbbrTo.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            DataObjectV79.Device.Address.Parameter.CEmailInfo addressAbbrEmail =
                addressAbbrSend.EmailInfo;
            addressAbbrEmail.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            addressAbbrEmail.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            addressAbbrSend.TargetAddressType = source.SendConfiguration.TargetAddressType;

            DataObjectV79.Device.Address.Parameter.CAddressInfo addressAbbrAddress =
                addressAbbrSend.AddressInfo;
            addressAbbrAddress.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            addressAbbrAddress.EmailMode.ToInfo =
                source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            DataObjectV79.Device.Address.Parameter.CFtpServerMode addressAbbrFtp =
                addressAbbrAddress.FtpServerMode;
            // FTP, SMB and WebDAV user names and passwords are copied as plain values with no
            // transformation.
            addressAbbrFtp.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            addressAbbrFtp.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            addressAbbrFtp.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            addressAbbrFtp.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            addressAbbrFtp.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            addressAbbrFtp.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            addressAbbrFtp.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            addressAbbrFtp.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            DataObjectV79.Device.Address.Parameter.CSmbMode addressAbbrSmb =
                addressAbbrAddress.SmbMode;
            addressAbbrSmb.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            addressAbbrSmb.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            addressAbbrSmb.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            addressAbbrSmb.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            DataObjectV79.Device.Address.Parameter.CBoxMode addressAbbrBox =
                addressAbbrAddress.BoxMode;
            addressAbbrBox.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            addressAbbrBox.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            DataObjectV79.Device.Address.Parameter.CFaxMode addressAbbrFax =
                addressAbbrAddress.FaxMode;
            addressAbbrFax.PhoneNumber =
                source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            DataObjectV79.Device.Address.Parameter.CIfaxMode addressAbbrIfax =
                addressAbbrAddress.IfaxMode;
            addressAbbrIfax.ToInfo =
                source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            DataObjectV79.Device.Address.Parameter.CSipFaxMode addressAbbrSipFax =
                addressAbbrAddress.SipFaxMode;
            addressAbbrSipFax.PhoneNumber =
                source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            DataObjectV79.Device.Address.Parameter.CIPAddressFaxMode addressAbbrIpFax =
                addressAbbrAddress.IPAddressFaxMode;
            addressAbbrIpFax.Host =
                source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            addressAbbrIpFax.PortNo =
                source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            DataObjectV79.Device.Address.Parameter.CWebDavMode addressAbbrWebDav =
                addressAbbrAddress.WebDavMode;
            addressAbbrWebDav.Address =
                source.SendConfiguration.AddressInfo.WebDavMode.Address;
            addressAbbrWebDav.Folder =
                source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            addressAbbrWebDav.Password =
                source.SendConfiguration.AddressInfo.WebDavMode.Password;
            addressAbbrWebDav.PortNo =
                source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            addressAbbrWebDav.IsProxy =
                source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            addressAbbrWebDav.IsSsl =
                source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            addressAbbrWebDav.User =
                source.SendConfiguration.AddressInfo.WebDavMode.User;

            addressAbbrAddress.AbbrNo =
                source.SendConfiguration.AddressInfo.AbbrNo;
            addressAbbrAddress.GroupAbbrNo =
                source.SendConfiguration.AddressInfo.GroupAbbrNo;

            addressAbbrAddress.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            addressAbbrAddress.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            addressAbbrAddress.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            addressAbbrAddress.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            addressAbbrAddress.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            //#7061 V32からV40へ置換時、アドレス帳内容の相違を修正：追加部分ここから↓
            //ネットワークFAXモデル
            DataObjectV79.Device.Address.Parameter.CFaxConfiguration addressAbbrInfo = addressAbbr.FaxConfiguration;
            addressAbbrInfo.NetworkFaxMode.Model =
                source.FaxConfiguration.NetworkFaxMode.Model;

            //FAX共通情報
            DataObjectV79.Device.Address.Parameter.CFaxCommonMode infoCommon = addressAbbrInfo.FaxCommonMode;
            infoCommon.FaxCapability =
                source.FaxConfiguration.FaxCommonMode.FaxCapability;
            DataObjectV79.Device.Address.Parameter.CCommLine infoLine = infoCommon.CommLine;
            infoLine.IsAutoInfo =
                source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            infoLine.Line =
                source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            infoCommon.IsOverseas =
                source.FaxConfiguration.FaxCommonMode.IsOverseas;
            infoCommon.IsEcmOFF =
                source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            infoCommon.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            // ECM off and V.34 modem off are never both kept; if the source has both set,
            // V34ModemOFF is cleared. Example: source IsEcmOFF true and IsV34ModemOFF true give
            // dest IsEcmOFF true and IsV34ModemOFF false, while any other pair is copied
            // unchanged.
            if (infoCommon.IsV34ModemOFF == true &&infoCommon.IsEcmOFF == true)
            {
                infoCommon.IsV34ModemOFF=false;
            }
            DataObjectV79.Device.Address.Parameter.CInOutSide infoInOutSide = infoCommon.InOutSide;
            infoInOutSide.Enable =
                source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            infoInOutSide.Side =
                source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            infoCommon.NumberOfOriginal =
                source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            infoCommon.IsCheck =
                source.FaxConfiguration.FaxCommonMode.IsCheck;

            //FAX送信機能
            DataObjectV79.Device.Address.Parameter.CFaxSendMode infoSend = addressAbbrInfo.FaxSendMode;
            infoSend.IsQuickSend =
                source.FaxConfiguration.FaxSendMode.IsQuickSend;
            infoSend.IsPasswordSend =
                source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            infoSend.IsPollingSend =
                source.FaxConfiguration.FaxSendMode.IsPollingSend;
            infoSend.IsFCode =
                source.FaxConfiguration.FaxSendMode.IsFCode;
            infoSend.IdSend =
                source.FaxConfiguration.FaxSendMode.IdSend;
            DataObjectV79.Device.Address.Parameter.CTimer infoTimer = infoSend.Timer;
            infoTimer.IsEnable =
                source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            DataObjectV79.Device.Address.Parameter.CTimeAccessValue infoTimeValue = infoTimer.TimeAccessValue;
            infoTimeValue.Hour =
                source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            infoTimeValue.Minute =
                source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            infoSend.TxSUB =
                source.FaxConfiguration.FaxSendMode.TxSUB;
            infoSend.TxPWD =
                source.FaxConfiguration.FaxSendMode.TxPWD;

            //i-Fax送信機能
            DataObjectV79.Device.Address.Parameter.CCapability infoCap =
                addressAbbrInfo.IfaxMode.Capability;
            infoCap.IfaxCapability =
                source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            DataObjectV79.Device.Address.Parameter.CResolutionCapability infoResol = infoCap.ResolutionCapability;
            // The resolution flags are strings in the source and booleans in the destination.
            // ChengeBoolean converts each one, so a value that is neither empty nor boolean text
            // throws and aborts the whole entry conversion.
            infoResol.IsResol200_100 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            infoResol.IsResol200_200 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            infoResol.IsResol300_300 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            infoResol.IsResol400_400 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            infoResol.IsResol600_600 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            DataObjectV79.Device.Address.Parameter.CPaperCapability infoPaper = infoCap.PaperCapability;
            infoPaper.IsFaxOriginalWidth1 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            infoPaper.IsFaxOriginalWidth2 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            infoPaper.IsFaxOriginalWidth3 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            DataObjectV79.Device.Address.Parameter.CCompression infoCompress = infoCap.Compression;
            infoCompress.IsMh =
                source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            infoCompress.IsMr =
                source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            infoCompress.IsMmr =
                source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            infoCompress.IsJbig =
                source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            //#7061 V32からV40へ置換時、アドレス帳内容の相違を修正：追加部分ここまで↑

            addressAbbr.EditFlag =
                Common.CCommon.GetEditFlag(source.EditFlag);

            //終了
            return dest;
        }
        //#7061 V32からV40へ置換時、アドレス帳内容の相違を修正：追加メソッド
        private static bool ChengeBoolean(string strParam)
        {
            // Maps an empty string to false and passes anything else to Convert.ToBoolean. That
            // method accepts "True" or "False" in any letter case with surrounding white space,
            // returns false for null, and throws FormatException for other text. Example: "" and
            // "false" give false, and " TRUE " gives true.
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
        /// アドレス変換
        /// </summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <returns>変換先リスト</returns>
        /// <remarks>変換先リストは新規に作成され返される</remarks>
        public static DataObjectV79.Device.Address.CAbbrCollection Convert(DataObjectV515s.Device.Address.CAbbrCollection sourceList) {
            // Unlike CreateCollection, every source entry is converted, including those whose send
            // mode is NotRegistered, and each goes through the reflection-based Convert rather
            // than ConvertItem.
            DataObjectV79.Device.Address.CAbbrCollection colDest = new DataObjectV79.Device.Address.CAbbrCollection();
            foreach (DataObjectV515s.Device.Address.CAbbr sourceItem in sourceList) {
                colDest.Add(Convert(sourceItem));
            }
            return colDest;
        }

        /// <summary>
        /// アドレス変換
        /// </summary>
        /// <param name="source">変換元項目オブジェクト</param>
        /// <returns>変換先項目オブジェクト</returns>
        /// <remarks>変換先項目オブジェクトは新規に作成され返される</remarks>
        public static DataObjectV79.Device.Address.CAbbr Convert(DataObjectV515s.Device.Address.CAbbr source) {
            DataObjectV79.Device.Address.CAbbr dest = new DataObjectV79.Device.Address.CAbbr();
            // Defaults are set before the transfer, so any member the transfer does not write
            // keeps its default value.
            dest.SetDefault(true);
            // Transfer takes the destination as a ref object, so dest is assigned to an object
            // variable first; the method still returns dest, the object it created.
            object destObj = dest;
            CTransferByReflection.Transfer(source, ref destObj,
                CTransferByReflection.CopyMethod.PropToField);
            // EditFlag is set after the transfer, so the value mapped by GetEditFlag is the one
            // that remains.
            dest.EditFlag =
                Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
