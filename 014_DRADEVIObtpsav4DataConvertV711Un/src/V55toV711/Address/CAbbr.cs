/*
 * Maps v55 abbreviated-address entries onto v711 entries, either as new objects or by overwriting
 * existing v711 entries in place. CreateCollection and MoveCollection both filter entries through
 * IsEnableSendMode and copy fields through ConvertItem, which sets every nested send, fax and
 * Internet-fax setting by hand. MoveCollection also pairs source entries with v711 slots chosen by
 * their edit flag. The two Convert overloads take a separate path: they convert every entry
 * without filtering, starting from SetDefault(true) and copying by reflection. In every path the
 * edit flag is translated last, through Common.CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;
using v55 = DRADEVIO.bt.psa.v4.DataObjectV55;
using v711 = DRADEVIO.bt.psa.v4.DataObjectV711;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V55toV711.Address {
    public class CAbbr {
        public static v711.Device.Address.CAbbrCollection CreateCollection(v55.Device.Address.CAbbrCollection sourceList) {
            v711.Device.Address.CAbbrCollection destList = new v711.Device.Address.CAbbrCollection();
            // Entries keep their source order, and those whose send mode is NotRegistered or Fax
            // are dropped. The result can therefore be shorter than sourceList, and an empty
            // source yields an empty collection.
            foreach (v55.Device.Address.CAbbr source in sourceList) {
                if (!IsEnableSendMode(source)) {
                    continue;
                }

                // dest starts null so that ConvertItem allocates a new v711 entry for each source
                // entry instead of reusing one.
                v711.Device.Address.CAbbr dest = null;
                destList.Add(ConvertItem(source, ref dest));
            }
            return destList;
        }

        /// <summary>
        /// Returns how many v711 entries were overwritten. destList is passed by ref, but only its
        /// existing items are changed; no entry is added, removed or swapped for another object.
        /// </summary>
        public static int MoveCollection(v55.Device.Address.CAbbrCollection sourceList, ref v711.Device.Address.CAbbrCollection destList, int intStartIndex) {
            int[] intEditIndex = null;
            int intEditCount = 0;
            int copyCount = 0;

            // When intStartIndex is past the last index, nothing is scanned or copied and 0 is
            // returned.
            if (intStartIndex <= (destList.Count - 1)) {

                // 差分情報から編集の対象となるデータを格納を取得
                for (int i = intStartIndex; i <= (destList.Count - 1); i++) {
                    // Collects, in ascending order, the indices from intStartIndex onward whose
                    // edit flag is Deleted or Registered. The array grows by one element per hit,
                    // so it stays null when nothing matches.
                    v711.Device.Common.CEnumDefine.EEditFlag editStatus = destList[i].EditFlag;

                    // 編集対象か？
                    if (editStatus != v711.Device.Common.CEnumDefine.EEditFlag.Deleted && editStatus != v711.Device.Common.CEnumDefine.EEditFlag.Registered) {
                        continue;
                    }
                    Array.Resize(ref intEditIndex, intEditCount + 1);

                    // リビジョンチェックの為、アドレス番号を保持しておく
                    intEditIndex[intEditCount] = i;

                    intEditCount++;
                }

                // Example: destList has 5 entries and intStartIndex is 2. Entries 2 and 4 are
                // Deleted or Registered and entry 3 has another flag, so intEditIndex is {2, 4}
                // and intEditCount is 2. If sourceList holds three entries that pass both filters,
                // the first goes into slot 2 and the second into slot 4. The third reaches the
                // break, so the method returns 2.
                if (intEditCount > 0) {
                    foreach (v55.Device.Address.CAbbr source in sourceList) {

                        // Only source entries flagged Registered or Appended are considered; an
                        // entry with any other flag is skipped without using up a slot.
                        v55.Device.Common.CEnumDefine.EEditFlag editStatus = source.EditFlag;

                        // 対象外となっているデータであれば
                        if (editStatus != v55.Device.Common.CEnumDefine.EEditFlag.Registered && editStatus != v55.Device.Common.CEnumDefine.EEditFlag.Appended && editStatus != v55.Device.Common.CEnumDefine.EEditFlag.Registered) {
                            continue;
                        }

                        // 転送可能な送信モードであるか。
                        if (!IsEnableSendMode(source)) {
                            continue;
                        }

                        // The slot check comes after both filters, so the loop stops at the first
                        // eligible source entry once every recorded slot is filled. If there are
                        // fewer eligible entries than slots, the remaining slots are left as they
                        // were.
                        if (copyCount >= intEditCount) {
                            break;
                        }

                        // ConvertItem receives the existing object, so it writes into the entry
                        // already held by destList rather than allocating a new one.
                        v711.Device.Address.CAbbr dest = destList[intEditIndex[copyCount]];
                        ConvertItem(source, ref dest);
                        copyCount++;
                    }
                }
            }
            return copyCount;
        }

        /// <summary>
        /// Returns false only for NotRegistered and Fax; any other send mode falls to the default
        /// branch and counts as transferable.
        /// </summary>
        private static bool IsEnableSendMode(v55.Device.Address.CAbbr source) {
            bool bRet = true;
            v55.Device.Common.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();
            switch (sendMode) {
                case v55.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                case v55.Device.Common.CEnumDefine.SendModeType.Fax:
                    bRet = false;
                    break;
                default:
                    break;
            }
            return bRet;
        }

        /// <summary>
        /// Fills dest in place and also returns it. A null dest is replaced by a new entry, which
        /// the caller also sees through the ref parameter. The nested objects reached from dest,
        /// such as SendConfiguration, FaxConfiguration and their children, are read and never
        /// created, so they must already exist on dest. Every nested object read from source must
        /// be non-null too.
        /// </summary>
        public static v711.Device.Address.CAbbr ConvertItem(v55.Device.Address.CAbbr source, ref v711.Device.Address.CAbbr dest) {
            if (dest == null) {
                dest = new v711.Device.Address.CAbbr();
            }

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is always replaced by a new object. Only ReferPossibleLevel comes from
            // the source; UseReferLicence is fixed to "Level" and ReferGroupNo to "0", whatever
            // the source held.
            dest.ReferLicence = new v711.Device.Address.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = @"Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = @"0";

            // From here on, values are copied leaf by leaf into dest's existing sub-objects
            // through local aliases. Any member of those sub-objects not named here keeps what
            // dest already held.
            v711.Device.Address.Parameter.CSendConfiguration sendConfig = dest.SendConfiguration;
            sendConfig.SendGroup = source.SendConfiguration.SendGroup;
            v711.Device.Address.Parameter.CNotificationMode notificatonMode = sendConfig.NotificationMode;
            notificatonMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            notificatonMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            v711.Device.Address.Parameter.CEmailInfo emailInfo = sendConfig.EmailInfo;
            emailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            emailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            sendConfig.TargetAddressType = source.SendConfiguration.TargetAddressType;

            v711.Device.Address.Parameter.CAddressInfo addInfo = sendConfig.AddressInfo;
            addInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            addInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            v711.Device.Address.Parameter.CFtpServerMode ftpMode = addInfo.FtpServerMode;
            ftpMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            ftpMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            ftpMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            ftpMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            ftpMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            ftpMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            ftpMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            ftpMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            v711.Device.Address.Parameter.CSmbMode smbMode = addInfo.SmbMode;
            smbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            smbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            smbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            smbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            v711.Device.Address.Parameter.CBoxMode boxMode = addInfo.BoxMode;
            boxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            boxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            addInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            addInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            addInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            v711.Device.Address.Parameter.CIPAddressFaxMode ipFax = addInfo.IPAddressFaxMode;
            ipFax.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            ipFax.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            v711.Device.Address.Parameter.CWebDavMode webdav = addInfo.WebDavMode;
            webdav.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            webdav.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            webdav.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            webdav.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            webdav.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            webdav.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            webdav.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            addInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            addInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            addInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            addInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            addInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            addInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            addInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            v711.Device.Address.Parameter.CFaxConfiguration fax = dest.FaxConfiguration;

            fax.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            v711.Device.Address.Parameter.CFaxCommonMode faxCommon = fax.FaxCommonMode;
            faxCommon.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            v711.Device.Address.Parameter.CCommLine commLine = faxCommon.CommLine;
            commLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            commLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            faxCommon.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            faxCommon.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            faxCommon.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            v711.Device.Address.Parameter.CInOutSide inoutSide = faxCommon.InOutSide;
            inoutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            inoutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            faxCommon.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            faxCommon.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            v711.Device.Address.Parameter.CFaxSendMode faxSend = fax.FaxSendMode;
            faxSend.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            faxSend.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            faxSend.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            faxSend.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            faxSend.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            v711.Device.Address.Parameter.CTimer timer = faxSend.Timer;
            timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            v711.Device.Address.Parameter.CTimeAccessValue timeAccess = timer.TimeAccessValue;
            timeAccess.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            timeAccess.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            faxSend.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            faxSend.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            v711.Device.Address.Parameter.CCapability ifax = fax.IfaxMode.Capability;
            ifax.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            v711.Device.Address.Parameter.CResolutionCapability resoCap = ifax.ResolutionCapability;
            // The v55 resolution flags are strings and the v711 ones are booleans, so each goes
            // through ChengeBoolean. An unparseable string throws FormatException and stops the
            // conversion with dest only partly updated.
            resoCap.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            resoCap.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            resoCap.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            resoCap.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            resoCap.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            v711.Device.Address.Parameter.CPaperCapability paperCap = ifax.PaperCapability;
            paperCap.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            paperCap.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            paperCap.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            v711.Device.Address.Parameter.CCompression compression = ifax.Compression;
            compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The edit flag is set last, through Common.CCommon.GetEditFlag, because the v55 and
            // v711 flag enums are different types.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// An empty string yields false. Otherwise Convert.ToBoolean accepts "True" or "False" in
        /// any letter case, even with surrounding white space, returns false for null, and throws
        /// FormatException for any other text.
        /// </summary>
        private static bool ChengeBoolean(string strParam) {
            if (strParam == "") {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// ベース型の置き換えを実施（ＤＢ用ＳＱＬクエリなどで使用）
        /// </summary>
        /// <remarks>
        /// プロパティ単位での置き換え（項目間の妥当性チェックは実施しない）
        /// </remarks>
        /// <param name="sourceList">変換前変数</param>
        /// <returns>変換後変数</returns>
        public static v711.Device.Address.CAbbrCollection Convert(v55.Device.Address.CAbbrCollection sourceList) {

            // インスタンス作成
            v711.Device.Address.CAbbrCollection destList = new v711.Device.Address.CAbbrCollection();

            // 変換前の型で展開
            foreach (v55.Device.Address.CAbbr source in sourceList) {

                // Unlike CreateCollection, this overload applies no send-mode filter, so every
                // source entry, Fax and NotRegistered included, appears in the result in source
                // order.
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// ベース型の置き換えを実施（ＤＢ用ＳＱＬクエリなどで使用）
        /// </summary>
        /// <remarks>
        /// プロパティ単位での置き換え（項目間の妥当性チェックは実施しない）
        /// </remarks>
        /// <param name="source">変換前変数</param>
        /// <returns>変換後変数</returns>
        public static v711.Device.Address.CAbbr Convert(v55.Device.Address.CAbbr source) {

            // インスタンス作成
            v711.Device.Address.CAbbr dest = new v711.Device.Address.CAbbr();

            // SetDefaultで初期化を行う
            dest.SetDefault(true);

            // リフレクションでクローン作成
            object obj = (object)dest;
            // SetDefault(true) runs before the transfer so that the entry starts from defined
            // defaults. The transfer is told to read source properties and write into dest fields.
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);

            // 編集フラグを正しい値に置き換える
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            // EditFlag is overwritten after the transfer so that the value mapped by GetEditFlag
            // is the one returned.
            return dest;
        }
    }
}
