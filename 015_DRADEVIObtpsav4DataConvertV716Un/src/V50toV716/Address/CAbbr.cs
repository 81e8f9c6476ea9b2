// Written from the V50toV79 copy of this class in DataConvertV79 (020), read as V7.16.
using System;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V50toV716.Common;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
using V50 = DRADEVIO.bt.psa.v4.DataObjectV50;
using V716 = DRADEVIO.bt.psa.v4.DataObjectV716;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V50toV716.Address
{
    /// <summary>
    /// アドレス帳クラス
    /// </summary>
    public class CAbbr
    {
        #region CreateCollection
        /// <summary>
        /// コレクションを作成
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>結果</returns>
        public static CAbbrCollection CreateCollection( V50.Device.Address.CAbbrCollection sourceList)
        {
            // Each call builds a new collection; the source collection is only read.
            CAbbrCollection destList = new CAbbrCollection();

            // Abbr毎まわす
            foreach (V50.Device.Address.CAbbr item in sourceList)
            {
                // destItem is reset to null on every pass so ConvertItem creates a new object for
                // each entry. Reusing one object across passes would make every added entry the
                // same instance.
                V716.Device.Address.CAbbr destItem = null;

                // Entries rejected by IsEnableSendMode are left out, so the result can be shorter
                // and positions shift. With five source entries where the second is rejected, the
                // third source entry lands at index 1.
                if (IsEnableSendMode(item))
                {
                    // 変換処理
                    destList.Add(ConvertItem(item, ref destItem));
                }
            }

            return destList;
        }
        #endregion

        #region MoveCollection
        /// <summary>
        /// コレクションを移動(リストは編集チェック、リストに予めIDがセットされていることが前提)
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <param name="destList">変換先リスト</param>
        /// <param name="intStartIndex">リスト更新対象位置</param>
        /// <returns>リストの更新件数</returns>
        public static int MoveCollection(V50.Device.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {
            // indexCollection lists, in ascending order, the destList positions that will receive
            // data. indexCount is its length. destCount counts the slots filled so far and is also
            // the return value.
            int[] indexCollection = null;
            int indexCount = 0;
            int destCount = 0;

            // Nothing is updated when the start index is past the last destination item; a
            // start at the last item still updates it.
            if (intStartIndex <= destList.Count - 1)
            {
                // 変換先のItemが更新対象なので、更新対象となるIndexを取得
                for (int i = intStartIndex; i < destList.Count; i++)
                {
                    if (destList[i].EditFlag == V716.Device.Common.CEnumDefine.EEditFlag.Registered ||
                        destList[i].EditFlag == V716.Device.Common.CEnumDefine.EEditFlag.Registered)
                    {
                        // The array grows by one for each matching position. For example, with
                        // five entries, start index 2 and matches at 2 and 4, it ends as [2, 4]
                        // with indexCount 2.
                        Array.Resize(ref indexCollection, indexCount + 1);
                        indexCollection[indexCount] = i;
                        indexCount++;
                    }
                }

                // With no matching position nothing is written and 0 is returned, whatever the
                // source holds.
                if (indexCount > 0)
                {
                    // Abbr毎まわす
                    foreach (V50.Device.Address.CAbbr item in sourceList)
                    {
                        // The walk stops once every collected slot is filled, and the remaining
                        // source entries are ignored. With slots [2, 4], the first two source
                        // entries that pass both checks go to positions 2 and 4, and the walk
                        // ends.
                        if (destCount >= indexCount) break;
                        if (item.EditFlag == V50.Device.Common.CEnumDefine.EEditFlag.Registered ||
                            item.EditFlag == V50.Device.Common.CEnumDefine.EEditFlag.Registered ||
                            item.EditFlag == V50.Device.Common.CEnumDefine.EEditFlag.Registered)
                        {
                            // A source entry that fails the send-mode check uses no slot, so the
                            // next passing entry takes that slot instead.
                            if (IsEnableSendMode(item))
                            {
                                // 変換処理
                                V716.Device.Address.CAbbr dest = destList[indexCollection[destCount]];
                                // dest is non-null, so ConvertItem writes into the existing
                                // destList entry in place rather than creating one. The list
                                // itself is never reassigned, even though it is passed by ref.
                                ConvertItem(item, ref dest);
                                destCount++;
                            }
                        }
                    }
                }
            }

            // The result lies between 0 and indexCount. It is below indexCount when the source
            // runs out of passing entries before the slots are filled.
            return destCount;
        }
        #endregion

        #region IsEnableSendMode
        /// <summary>
        /// 対象の宛先タイプか
        /// </summary>
        /// <param name="source">宛先情報</param>
        private static bool IsEnableSendMode(V50.Device.Address.CAbbr source)
        {
            // The send mode comes from the V50 entry's own WhatIsMySendMode. This one check
            // decides which entries CreateCollection keeps and which ones MoveCollection uses.
            V50.Device.Common.CEnumDefine.SendModeType type = source.WhatIsMySendMode();

            // LDAP / 条件グループ / FAX転送グループ の場合はfalse
            if (type == V50.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                type == V50.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                type == V50.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }

            return true;
        }
        #endregion

        #region ConvertItem
        /// <summary>
        /// CAddressが保持している入力情報をリージョン変換する
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>結果</returns>
        public static V716.Device.Address.CAbbr ConvertItem(V50.Device.Address.CAbbr source,
          ref V716.Device.Address.CAbbr dest)
        {
            // A null dest gets a new entry, as on the CreateCollection path. A non-null one, as on
            // the MoveCollection path, is overwritten in place and also returned.
            if (dest == null)
            {
                dest = new V716.Device.Address.CAbbr();
            }
            V716.Device.Address.CAbbr target = dest;

            // From here, fields are copied one by one into the nested objects dest already owns.
            // Only ReferLicence is created anew, so every other nested object must already exist
            // on dest.
            target.AbbrNo = source.AbbrNo;
            target.Name = source.Name;
            target.SearchKey = source.SearchKey;
            target.IsWellUse = source.IsWellUse;
            target.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is replaced, not reused. Its use is fixed to the literal Level and
            // ReferGroupNo to "0", and only ReferPossibleLevel comes from the source, so any group
            // setting dest held is discarded.
            target.ReferLicence = new CReferLicence();
            target.ReferLicence.UseReferLicence = @"Level";
            target.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            target.ReferLicence.ReferGroupNo = "0";

            CSendConfiguration send = target.SendConfiguration;
            send.SendGroup = source.SendConfiguration.SendGroup;

            CNotificationMode notify = send.NotificationMode;
            notify.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            // Of the notification e-mail mode, only ToInfo is copied.
            notify.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            CEmailInfo email = send.EmailInfo;
            email.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            email.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            send.TargetAddressType = source.SendConfiguration.TargetAddressType;
            CAddressInfo addr = send.AddressInfo;
            // SendMode is copied, but every per-mode block below is copied whichever mode is set.
            // Unused modes therefore carry their source values too.
            addr.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            addr.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            CFtpServerMode ftp = addr.FtpServerMode;
            ftp.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            // FTP, SMB and WebDAV user names and passwords are copied exactly as stored in the
            // source, with no transform.
            ftp.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            ftp.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            ftp.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            ftp.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            ftp.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            ftp.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            ftp.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            CSmbMode smb = addr.SmbMode;
            smb.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            smb.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            smb.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            smb.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            CBoxMode box = addr.BoxMode;
            box.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            box.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            addr.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            addr.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            // アドレス帳のバージョンアップ対応
            addr.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            CIPAddressFaxMode ipAdr = addr.IPAddressFaxMode;
            ipAdr.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            ipAdr.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            CWebDavMode web = addr.WebDavMode;
            web.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            web.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            web.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            web.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            web.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            web.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            web.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            addr.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            addr.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            // The S/MIME fields and data are copied as they are. CertSize is taken from the
            // source, not recomputed from CertData.
            addr.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            addr.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            addr.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            addr.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            addr.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            CFaxConfiguration fax = target.FaxConfiguration;
            fax.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            CFaxCommonMode faxComm = fax.FaxCommonMode;
            faxComm.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            CCommLine comm = faxComm.CommLine;
            comm.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            comm.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            faxComm.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            faxComm.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            faxComm.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            CInOutSide inout = faxComm.InOutSide;
            inout.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            inout.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            faxComm.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            faxComm.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            CFaxSendMode faxSend = fax.FaxSendMode;
            faxSend.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            faxSend.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            faxSend.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            faxSend.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            faxSend.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            CTimer timer = faxSend.Timer;
            timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            CTimeAccessValue time = timer.TimeAccessValue;
            time.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            time.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            faxSend.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            faxSend.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            CCapability ifaxcapability = fax.IfaxMode.Capability;
            ifaxcapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            CResolutionCapability ifaxrsl = ifaxcapability.ResolutionCapability;
            // The V50 resolution flags are strings, while the target holds bools. ChengeBoolean
            // maps "" to false and parses the rest, so text that is neither empty nor a boolean
            // word stops the conversion with an exception.
            ifaxrsl.IsResol200_100 =
              ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            ifaxrsl.IsResol200_200 =
              ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            ifaxrsl.IsResol300_300 =
              ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            ifaxrsl.IsResol400_400 =
              ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            ifaxrsl.IsResol600_600 =
              ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            CPaperCapability ifaxpaper = ifaxcapability.PaperCapability;
            ifaxpaper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            ifaxpaper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            ifaxpaper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            CCompression ifaxcmp = ifaxcapability.Compression;
            ifaxcmp.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            ifaxcmp.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            ifaxcmp.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            ifaxcmp.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // EditFlagの格納
            target.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion

        #region ChengeBoolean
        /// <summary>
        /// bool型に変換する。
        /// </summary>
        /// <param name="strParam">型変換対象文字列</param>
        /// <returns>bool型にしたデータ</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string gives false without parsing. Otherwise Convert.ToBoolean accepts
            // True or False in any letter case with surrounding spaces, returns false for null,
            // and throws FormatException for other text such as "1".
            if (strParam == "")
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }
        #endregion

        #region Convert
        /// <summary>
        /// CAbbrCollection型の変換処理
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>結果</returns>
        public static CAbbrCollection Convert(V50.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this keeps every entry with no send-mode filter. Each entry
            // is copied by reflection instead of field by field.
            CAbbrCollection destList = new CAbbrCollection();

            foreach (V50.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }
        #endregion

        #region Convert
        /// <summary>
        /// CAbbr型の変換処理
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>結果</returns>
        public static V716.Device.Address.CAbbr Convert(V50.Device.Address.CAbbr source)
        {
            V716.Device.Address.CAbbr dest = new V716.Device.Address.CAbbr();
            // SetDefault runs before the transfer, so anything the transfer does not set keeps the
            // value SetDefault gave it.
            dest.SetDefault(true);

            // The entry is handed to Transfer through an object variable because Transfer takes
            // its target by ref as object. dest itself is never reassigned from destObj, so it
            // stays the object created above.
            object destObj = dest;
            CTransferByReflection.Transfer(source, ref destObj,
                CTransferByReflection.CopyMethod.PropToField);

            // The edit flag is set after the transfer, so the value mapped by GetEditFlag replaces
            // whatever the copy left in that field.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
        #endregion
    }
}
