/*
 * Converts V711 address book entries into V50 entries, either as a fresh list or by overwriting
 * flagged slots of an existing V50 list. CreateCollection and MoveCollection both drop entries
 * whose send mode IsEnableSendMode rejects. They route each remaining entry through ConvertItem,
 * which copies properties member by member into a new or supplied destination. Convert instead
 * builds each entry by a reflection transfer over SetDefault values and filters nothing. In every
 * path the destination EditFlag is set last through CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV50.Address
{
    using System;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address;
    using DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common;

    ///Abbrクラスデータベース登録用
    public class CAbbr
    {
        #region == CreateCollection ==
        /// V50のアドレス帳呼出情報Listに変換する
        /// V711のアドレス帳呼出情報List
        /// 変換後のV50のアドレス帳呼出情報List
        public static CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection sourceList)
        {
            // The result is a new list in source order; an empty source yields an empty list and a
            // null sourceList throws at the foreach.
            CAbbrCollection retList = new CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr source in sourceList)
            {
                // Declared inside the loop, dest starts as null for each item, so ConvertItem
                // allocates a new V50 instance rather than reusing the previous one.
                DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr dest = null;

                // V50未対応の送信モードは対象外
                if (!IsEnableSendMode(source))
                    continue;

                retList.Add(ConvertItem(source, ref dest));
            }
            return retList;
        }
        #endregion

        #region == MoveCollection ==
        /// V50のアドレス帳呼出情報Listに変換する
        /// V711のアドレス帳呼出情報List
        /// 転送先データ
        /// データ変換開始インデックス
        /// 更新数
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Indices of destination entries eligible for overwrite, collected in ascending order;
            // destIndexCount is how many have been filled.
            int[] arrayDestIndex = null;
            int destIndexCount = 0;
            int updateCount = 0;

            // retList is the same list object as destList, so every overwrite below changes the
            // caller's list in place; destList itself is never reassigned.
            CAbbrCollection retList = destList;

            // 更新開始Index<DB数の場合は対象レコードを探索する
            if (intStartIndex < retList.Count)
            {
                // The scan begins at intStartIndex and runs to the last element. The guard above
                // skips the scan entirely when intStartIndex is beyond the last index. For
                // example, with Count 5 and start 5 nothing is searched and 0 is returned.
                for (int i = intStartIndex; i <= (retList.Count - 1); i++)
                {
                    // Only destination entries flagged Modified or Appended become write slots;
                    // every other flag is passed over.
                    switch (retList[i].EditFlag)
                    {
                        // 更新対象の場合
                        case CEnumDefine.EEditFlag.Modified:
                        case CEnumDefine.EEditFlag.Appended:
                            int[] temp_array = arrayDestIndex;
                            // The array grows by one element per hit: the old contents go into a
                            // new array one longer and the new index is put at the end. Math.Min
                            // always yields temp_array.Length here, since temp_array holds
                            // destIndexCount elements. Example: destination flags other, Modified,
                            // Appended at indices 0 to 2 with start 0 give {1}, then {1, 2}.
                            arrayDestIndex = new int[destIndexCount + 1];
                            if (null != temp_array)
                            {
                                Array.Copy(temp_array, arrayDestIndex, Math.Min(destIndexCount + 1, temp_array.Length));
                            }
                            arrayDestIndex[destIndexCount] = i;
                            destIndexCount++;

                            break;
                    }
                }

                // 更新対象が発見された場合
                if (destIndexCount > 0)
                {
                    // Each accepted source entry uses up the next flagged destination slot. If
                    // more source entries pass the filter than slots were found, the rest are not
                    // written.
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr source in sourceList)
                    {
                        // Source entries are matched to slots by their position among accepted
                        // entries, not by AbbrNo. The first accepted source overwrites
                        // arrayDestIndex[0], the second arrayDestIndex[1], and so on. With slots
                        // {1, 2} and three accepted sources, the third is skipped and 2 is
                        // returned.
                        switch (source.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Edited:
                            case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                                // V50未対応の送信モードは対象外
                                if (!IsEnableSendMode(source) || updateCount >= destIndexCount)
                                    continue;

                                // dest refers to the list element itself, so ConvertItem, finding
                                // it non-null, writes into that element rather than allocating a
                                // new one.
                                DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr dest = retList[arrayDestIndex[updateCount]];
                                // V50のデータに上書き
                                ConvertItem(source, ref dest);

                                // updateCount advances only after a write, so it is both the index
                                // of the next free slot and the running total returned.
                                updateCount++;

                                break;

                            // Deleted source entries use up no slot, so later accepted entries
                            // still fill the slots in order.
                            case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // __READVER[410]以前は読み込みIFがDeleteに変更できないため、何もしない
                                break;
                        }
                    }
                }

            }
            // The count never exceeds the number of Modified or Appended slots found.
            return updateCount;
        }
        #endregion

        /// <summary>
        /// Returns false only when WhatIsMySendMode reports NotRegistered; every other send mode
        /// passes, so callers keep the entry.
        /// </summary>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();

            // V50未対応の送信モードは対象外。QR転送は対象外
            if (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.SendModeType.NotRegistered == sendMode ||
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.SendModeType.NotRegistered == sendMode ||
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.SendModeType.NotRegistered == sendMode)
            {
                return false;
            }

            return true;
        }

        #region == ConvertItem ==
        /// V50のアドレス帳呼出情報インスタンスに変換する
        /// ソースインスタンス
        /// 変換先データ
        /// 変換後の設定情報のインスタンス
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr dest)
        {
            #region == 新規作成の場合はインスタンスを新たに生成する ==
            // A null dest, as passed by CreateCollection, gets a new instance; a non-null dest, as
            // passed by MoveCollection, is updated in place and the caller's reference stays the
            // same object.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr();
            }
            #endregion == 新規作成の場合はインスタンスを新たに生成する ==

            // 各プロパティに対して変換を行う
            // ソースから取得した値で設定対象プロパティが示している実体をUpdateする

            DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr conversionData = dest;
            conversionData.AbbrNo = source.AbbrNo;
            conversionData.Name = source.Name;
            conversionData.SearchKey = source.SearchKey;
            conversionData.IsWellUse = source.IsWellUse;
            conversionData.EnableCommunicationSetting = source.EnableCommunicationSetting;

            #region ReferLicence関係の変換
            // ReferLicence is replaced rather than updated: only ReferPossibleLevel comes from the
            // source, while UseReferLicence and ReferGroupNo are fixed to "Level" and "0". Any
            // values the source or an existing dest held for those two are discarded.
            conversionData.ReferLicence = new CReferLicence();
            conversionData.ReferLicence.UseReferLicence = "Level";  // テンプレートのデフォルト値
            conversionData.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            conversionData.ReferLicence.ReferGroupNo = "0"; // テンプレートのデフォルト値
            #endregion ReferLicence関係の変換

            #region SendConfiguration関係の変換

            // The nested objects from here on (SendConfiguration, NotificationMode, AddressInfo,
            // FaxConfiguration and their children) are read from the destination and written
            // member by member, so dest must already hold each of them. The matching source
            // objects must be non-null too; a null at any level throws NullReferenceException.
            CSendConfiguration dstSendConfig = conversionData.SendConfiguration;
            // SendGroupの変換
            dstSendConfig.SendGroup = source.SendConfiguration.SendGroup;

            // NotificationModeの変換
            CNotificationMode dstNotificationMode = dstSendConfig.NotificationMode;
            dstNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            dstNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo; ;

            // EmailInfoの変換
            CEmailInfo dstEmailInfo = dstSendConfig.EmailInfo;
            dstEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            dstEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            // TargetAddressTypeの変換
            dstSendConfig.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // AddressInfoの変換
            CAddressInfo dstAddressInfo = dstSendConfig.AddressInfo;
            dstAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            // EmailModeの変換
            dstAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // FtpServerModeの変換
            CFtpServerMode dstFtpServerModel = dstAddressInfo.FtpServerMode;
            dstFtpServerModel.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            dstFtpServerModel.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            dstFtpServerModel.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            dstFtpServerModel.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            dstFtpServerModel.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            dstFtpServerModel.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            dstFtpServerModel.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            dstFtpServerModel.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            // SmbModeの変換
            CSmbMode dstSmbModel = dstAddressInfo.SmbMode;
            dstSmbModel.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            dstSmbModel.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            dstSmbModel.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            dstSmbModel.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            // BoxModeの変換
            CBoxMode dstBoxMode = dstAddressInfo.BoxMode;
            dstBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            dstBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            // FaxModeの変換
            dstAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            // IfaxModeの変換
            dstAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            // SipFaxModeの変換
            dstAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            // IPAddressFaxModeの変換
            CIPAddressFaxMode dstIPAddressFaxMode = dstAddressInfo.IPAddressFaxMode;
            dstIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            dstIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            // WebDavModeの変換
            CWebDavMode dstWebDavModel = dstAddressInfo.WebDavMode;
            dstWebDavModel.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            dstWebDavModel.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            dstWebDavModel.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            dstWebDavModel.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            dstWebDavModel.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            dstWebDavModel.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            dstWebDavModel.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // AbbrNoの変換
            dstAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;

            // GroupAbbrNoの変換
            dstAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            // SmimeSettingの変換
            dstAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            dstAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            dstAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            dstAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            // SmimeDataの変換
            dstAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            #endregion SendConfiguration関係の変換

            #region FaxConfiguration関係の変換

            CFaxConfiguration dstFaxConfig = conversionData.FaxConfiguration;

            // NetworkFaxModeの変換
            dstFaxConfig.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            // FaxCommonModeの変換
            CFaxCommonMode dstFaxCommonMode = dstFaxConfig.FaxCommonMode;

            // FaxCapabilityの変換
            dstFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            // CommLineの変換
            CCommLine dstCommLine = dstFaxCommonMode.CommLine;
            dstCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            dstCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            // Line is dereferenced with Equals, so a null Line throws, and the match is ordinal
            // and case-sensitive, so "line3" does not match. For Line3 or Line4, CommLine becomes
            // "None". For any other line, CommLine is not touched and keeps dest's current value,
            // which for a reused MoveCollection slot is the old entry's.
            if ((source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3"))
                || (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4")))
            {
                // 作成中アドレス帳の回線が「回線3or回線4」の場合、テンプレートの値の設定が必要
                dstCommLine.CommLine = "None";
            }

            // IsOverseasの変換
            dstFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;

            // IsEcmOFFの変換
            dstFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;

            // IsV34ModemOFFの変換
            dstFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            // InOutSideの変換
            CInOutSide dstInOutSide = dstFaxCommonMode.InOutSide;
            dstInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            dstInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            // NumberOfOriginalの変換
            dstFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;

            // IsCheckの変換
            dstFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            // FaxSendModeの変換
            CFaxSendMode dstFaxSendMode = dstFaxConfig.FaxSendMode;
            dstFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            dstFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            dstFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            dstFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            dstFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            // Timerの変換
            CTimer dstTimer = dstFaxSendMode.Timer;
            // The timer switch and the hour and minute are copied as they are, with no range
            // check.
            dstTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            CTimeAccessValue dstTimeAccessValue = dstTimer.TimeAccessValue;
            dstTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            dstTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            //TxSUBの変換
            dstFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;

            //TxPWDの変換
            dstFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            // IfaxModeの変換
            CCapability dstCapability = dstFaxConfig.IfaxMode.Capability;
            dstCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            // ResolutionCapabilityの変換
            CResolutionCapability dstResolutionCapability = dstCapability.ResolutionCapability;
            // Resolution flags arrive as strings and pass through ChengeBoolean, so "" means
            // false; the paper and compression flags below are copied without conversion.
            dstResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            dstResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            dstResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            dstResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            dstResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            // PaperCapabilityの変換
            CPaperCapability dstPaperCapability = dstCapability.PaperCapability;
            dstPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            dstPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            dstPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            // Compressionの変換
            CCompression dstCompression = dstCapability.Compression;
            dstCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            dstCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            dstCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            dstCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            #endregion FaxConfiguration関係の変換

            // EditFlagの変換
            conversionData.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // Returns dest, the same object now held in the ref parameter, so callers may use
            // either.
            return dest;
        }


        /// <summary>
        /// Maps an empty string to false and otherwise defers to Convert.ToBoolean. That call
        /// accepts "True" or "False" in any letter case, returns false for a null string and throws
        /// FormatException for anything else, such as "1".
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            if (strParam == "")
            {
                return false;
            }
            else
            {
                return System.Convert.ToBoolean(strParam);
            }
        }
        #endregion

        #region == Convert ==
        /// V50のアドレス帳呼出情報Listに変換する
        /// V711のアドレス帳呼出情報List
        /// 変換後のV50のアドレス帳呼出情報List
        public static CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, no send-mode filter is applied, so every source entry,
            // including NotRegistered ones, appears in the result in source order.
            CAbbrCollection retList = new CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr source in sourceList)
            {
                // Each item goes through the single-entry Convert, so each result starts from
                // SetDefault values and is filled by reflection rather than by ConvertItem's
                // member-by-member copy.
                retList.Add(CAbbr.Convert(source));
            }
            return retList;
        }
        #endregion

        #region == Convert ==
        /// V50のアドレス帳呼出情報インスタンスに変換する
        /// ソースインスタンス
        /// 変換後のV50のアドレス帳呼出情報インスタンス
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr source)
        {
            // アドレス帳実体の作成
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr();

            // 現在のデフォルト値で初期化
            dest.SetDefault(true);

            // 現時点では6716に6630のデータが解釈されない件は無視
            object detObj = dest;
            // The transfer runs over the SetDefault values, so destination members it does not set
            // keep those defaults. EditFlag is assigned afterwards, so the GetEditFlag mapping
            // replaces whatever the transfer wrote there.
            CTransferByReflection.Transfer(source, ref detObj, CTransferByReflection.CopyMethod.FieldToProp);
            // EditFlagの変換
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion
    }
}
