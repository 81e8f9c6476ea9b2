// Written from the V60toV79 copy of this class in DataConvertV79 (020), read as V7.19.
using DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;
using CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V60toV719.Address
{
    /// <summary>
    /// Converts V60 address book entries (abbreviations) to V719, dropping entries whose send mode
    /// V719 is not to receive.
    /// </summary>
    public class CAbbr
    {
        #region Static

        /// <summary>
        /// Builds a new V719 collection from every source entry that passes IsEnableSendMode;
        /// skipped entries leave no placeholder, so positions in the result can differ from
        /// positions in the source. An empty source gives an empty collection.
        /// </summary>
        public static DataObjectV719.Device.Address.CAbbrCollection CreateCollection(
             DataObjectV60.Device.Address.CAbbrCollection sourceList)
        {
            // Starts empty and only gains entries that pass the filter, so its count is at most
            // the source count.
            DataObjectV719.Device.Address.CAbbrCollection destList = new DataObjectV719.Device.Address.CAbbrCollection();
            foreach (DataObjectV60.Device.Address.CAbbr item in sourceList)
            {
                // Reset to null on every pass so ConvertItem builds a new object; if it still held
                // the previous entry, that object would be overwritten and added to the list a
                // second time.
                DataObjectV719.Device.Address.CAbbr _Dest = null;

                // Entries rejected here are dropped, not converted. For example, a source of three
                // entries with the middle one in WebDav mode gives a two-entry result holding the
                // first and third.
                if (IsEnableSendMode(item))
                {
                    // ConvertItem returns the same object it stores in _Dest, so either could be
                    // added.
                    destList.Add(ConvertItem(item, ref _Dest));
                }

            }

            return destList;
        }

        /// <summary>
        /// Overwrites existing V719 entries in place with converted V60 entries, without adding or
        /// removing slots, and returns how many were written. Only slots at or after intStartIndex
        /// whose flag is Modified or Registered are reused, taken in ascending index order. Only
        /// source entries flagged Registered, Appended or Modified that pass IsEnableSendMode are
        /// written. destList is passed by ref but never reassigned; its items are changed through
        /// the indexer.
        /// </summary>
        public static int MoveCollection(
            DataObjectV60.Device.Address.CAbbrCollection sourceList,
            ref DataObjectV719.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Holds the reusable slot indexes and grows by one element per match; it stays null
            // when no slot qualifies.
            int[] ArrayDestModifyIndexList = null;
            int intDestModifyCount = 0;
            int intMoveCount = 0;

            // Stay -1 and go unused when intStartIndex is past the last slot; an empty destList
            // with a start of 0 takes that path, and the method returns 0.
            int start = -1;
            int end = -1;

            // The scan runs when the start index is not past the last slot. For example, with 10
            // slots, a start of 9 scans slot 9, while a start of 8 scans slots 8 and 9.
            if (intStartIndex <= destList.Count - 1)
            {

                // The check above bounds only the upper side, so intStartIndex is expected to be
                // zero or more.
                start = intStartIndex;
                end = destList.Count - 1;

                int DestIndex = 0;
                for (DestIndex = start; DestIndex <= end; DestIndex++)
                {
                    // These flags use the V719 enum, unlike the source flags below, which use the
                    // V60 enum through the CEnumDefine alias.
                    DataObjectV719.Device.Common.CEnumDefine.EEditFlag flagDestEditFlag = destList[DestIndex].EditFlag;
                    if (flagDestEditFlag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified ||
                        flagDestEditFlag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered)
                    {
                        // Array.Resize allocates a new array when ArrayDestModifyIndexList is
                        // still null, so the first match needs no separate setup.
                        System.Array.Resize(ref ArrayDestModifyIndexList, intDestModifyCount + 1);
                        ArrayDestModifyIndexList[intDestModifyCount] = DestIndex;
                        intDestModifyCount += 1;
                    }
                }

                // With no reusable slots the source is not read at all, and 0 is returned.
                if (intDestModifyCount > 0)
                {
                    foreach (DataObjectV60.Device.Address.CAbbr item in sourceList)
                    {
                        // Stops once every collected slot has been filled. Example: slots flagged
                        // Appended, Modified, NotRegistered, Registered, Modified with a start of
                        // 1 give indexes 1, 3, 4. Source entries Registered, Deleted, Modified in
                        // WebDav mode and Appended, otherwise enabled, go to slots 1 and 3. The
                        // method returns 2, and slot 4 is left as it was.
                        if (intMoveCount >= intDestModifyCount) break;
                        // Appended counts as a movable source state here, though it is not one of
                        // the slot states collected above.
                        CEnumDefine.EEditFlag flagEditFlag = item.EditFlag;
                        if (flagEditFlag == CEnumDefine.EEditFlag.Registered ||
                            flagEditFlag == CEnumDefine.EEditFlag.Appended ||
                            flagEditFlag == CEnumDefine.EEditFlag.Modified)
                        {
                            if (IsEnableSendMode(item))
                            {
                                // Each moved entry takes the next collected slot index. Once
                                // intMoveCount reaches intDestModifyCount, the remaining entries
                                // are not moved.
                                DataObjectV719.Device.Address.CAbbr destItem =
                                    destList[ArrayDestModifyIndexList[intMoveCount]];
                                // destItem is not null, so ConvertItem writes into the existing
                                // slot object instead of creating one. The slot's EditFlag then
                                // becomes the source entry's mapped flag, replacing Modified or
                                // Registered.
                                ConvertItem(item, ref destItem);

                                // Counts only entries actually written, so skipped source entries
                                // do not use up a slot.
                                intMoveCount += 1;
                            }
                        }
                    }
                }
            }

            // The return value is at most the number of collected slots.
            return intMoveCount;
        }

        /// <summary>
        /// Decides whether a V60 entry is carried over, based on the send mode reported by
        /// WhatIsMySendMode. CreateCollection and MoveCollection both use it; Convert does not.
        /// </summary>
        private static bool IsEnableSendMode(
            DataObjectV60.Device.Address.CAbbr source)
        {
            CEnumDefine.SendModeType flagSendMode = source.WhatIsMySendMode();

            switch (flagSendMode)
            {
                // These three modes are rejected. Every other value, including any without a case
                // of its own, falls to the default branch and is kept.
                case CEnumDefine.SendModeType.NotRegistered:
                case CEnumDefine.SendModeType.SipFax:
                case CEnumDefine.SendModeType.WebDav:
                    return false;

                default:
                    return true;
            }
        }

        /// <summary>
        /// Copies every V60 field into dest, creating dest only when it is null so MoveCollection
        /// can reuse an existing slot. The nested V719 objects such as SendConfiguration are read
        /// from dest and assumed to be already constructed.
        /// </summary>
        public static DataObjectV719.Device.Address.CAbbr ConvertItem(
            DataObjectV60.Device.Address.CAbbr source,
            ref DataObjectV719.Device.Address.CAbbr dest)
        {
            // 作成 
            if (dest == null)
            {
                // When an existing object is passed in, fields this method does not set keep their
                // old values.
                dest = new DataObjectV719.Device.Address.CAbbr();
            }

            #region Abbr

            // tempSource is another name for dest, so every write below lands in the object that
            // is returned.
            DataObjectV719.Device.Address.CAbbr tempSource = dest;

            tempSource.AbbrNo = source.AbbrNo;
            tempSource.Name = source.Name;
            tempSource.SearchKey = source.SearchKey;
            tempSource.IsWellUse = source.IsWellUse;

            tempSource.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is replaced with a new object rather than filled in, so any settings
            // the reused slot had there are discarded. Only the level comes from the source; the
            // use mode and group number are fixed values.
            tempSource.ReferLicence = new CReferLicence();
            tempSource.ReferLicence.UseReferLicence = "Level";
            tempSource.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            tempSource.ReferLicence.ReferGroupNo = "0";

            #region SendConfiguration

            // A null nested object anywhere below would throw a NullReferenceException at its
            // first use, after some fields of dest have already been written.
            DataObjectV719.Device.Address.Parameter.CSendConfiguration tempSendConfiguration =
                tempSource.SendConfiguration;

            tempSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            #region NotificationMode

            DataObjectV719.Device.Address.Parameter.CNotificationMode tempNotificationMode =
                tempSendConfiguration.NotificationMode;

            tempNotificationMode.IsNotification =
                    source.SendConfiguration.NotificationMode.IsNotification;
            tempNotificationMode.EmailMode.ToInfo =
                source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            #endregion NotificationMode

            #region EmailInfo

            DataObjectV719.Device.Address.Parameter.CEmailInfo tempEmailInfo =
                tempSendConfiguration.EmailInfo;
            tempEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            tempEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            #endregion EmailInfo

            tempSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            #region AddressInfo

            DataObjectV719.Device.Address.Parameter.CAddressInfo tempAddressInfo =
                tempSendConfiguration.AddressInfo;

            // SendMode is copied, and the per-mode blocks below still copy the settings of every
            // mode, not just the selected one.
            tempAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            #region EmailMode

            tempAddressInfo.EmailMode.ToInfo =
                source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            #endregion EmailMode

            #region FtpServerMode

            DataObjectV719.Device.Address.Parameter.CFtpServerMode tempFtpServerMode =
                tempAddressInfo.FtpServerMode;

            tempFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            tempFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            tempFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            tempFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            tempFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            tempFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            tempFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;

            tempFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            #endregion FtpServerMode

            #region SmbMode

            DataObjectV719.Device.Address.Parameter.CSmbMode tempSmbMode = tempAddressInfo.SmbMode;

            tempSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            tempSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            tempSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            tempSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            #endregion SmbMode

            #region BoxMode

            DataObjectV719.Device.Address.Parameter.CBoxMode tempBoxMode = tempAddressInfo.BoxMode;

            tempBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            tempBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            #endregion BoxMode

            #region FaxMode

            tempAddressInfo.FaxMode.PhoneNumber =
                source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            #endregion FaxMode

            #region IfaxMode

            tempAddressInfo.IfaxMode.ToInfo =
                source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            #endregion IfaxMode

            #region SipFaxMode

            // Copied whatever the entry's mode is. Within this class, entries in SipFax mode never
            // reach ConvertItem, because IsEnableSendMode filters them out first.
            tempAddressInfo.SipFaxMode.PhoneNumber =
                source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            #endregion SipFaxMode

            #region IPAddressFaxMode

            DataObjectV719.Device.Address.Parameter.CIPAddressFaxMode tempIPAddressFaxMode =
                tempAddressInfo.IPAddressFaxMode;

            tempIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;

            tempIPAddressFaxMode.PortNo =
                    source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            #endregion IPAddressFaxMode

            #region WebDavMode

            // As with SipFax, entries in WebDav mode are filtered out before ConvertItem within
            // this class, yet these settings are copied for every entry that arrives.
            DataObjectV719.Device.Address.Parameter.CWebDavMode tempWebDavMode =
                tempAddressInfo.WebDavMode;

            tempWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            tempWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            tempWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            tempWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            tempWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            tempWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            tempWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            #endregion WebDavMode

            #region RelayInfo

            tempAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            tempAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            #endregion RelayInfo

            #region SmimeSetting

            tempAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            tempAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            tempAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            tempAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            tempAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            #endregion SmimeSetting

            #endregion AddressInfo

            #endregion SendConfiguration

            #region FaxConfiguration

            DataObjectV719.Device.Address.Parameter.CFaxConfiguration tempFaxConfiguration =
                tempSource.FaxConfiguration;

            tempFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            #region FaxCommonMode

            DataObjectV719.Device.Address.Parameter.CFaxCommonMode tempFaxCommonMode =
                tempFaxConfiguration.FaxCommonMode;

            tempFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            #region CommLine

            DataObjectV719.Device.Address.Parameter.CCommLine tempCommLine =
                tempFaxCommonMode.CommLine;

            tempCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            tempCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            #endregion CommLine

            tempFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;

            tempFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;

            tempFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            #region InOutSide

            DataObjectV719.Device.Address.Parameter.CInOutSide tempInOutSide =
                tempFaxCommonMode.InOutSide;

            tempInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            tempInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            #endregion InOutSide

            tempFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;

            tempFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            #endregion FaxCommonMode

            #region FaxSendMode

            DataObjectV719.Device.Address.Parameter.CFaxSendMode tempFaxSendMode =
                tempFaxConfiguration.FaxSendMode;

            tempFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;

            tempFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;

            tempFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;

            tempFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;

            tempFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            #region Timer

            // The hour and minute are copied as separate values, with no range check.
            DataObjectV719.Device.Address.Parameter.CTimer tempTimer = tempFaxSendMode.Timer;

            tempTimer.IsEnable =
                source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            #region TimeAccessValue

            DataObjectV719.Device.Address.Parameter.CTimeAccessValue tempTimeAccessValue =
                tempTimer.TimeAccessValue;

            tempTimeAccessValue.Hour =
                source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            tempTimeAccessValue.Minute =
                source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            #endregion TimeAccessValue

            #endregion Timer

            tempFaxSendMode.TxSUB =
                source.FaxConfiguration.FaxSendMode.TxSUB;

            tempFaxSendMode.TxPWD =
                source.FaxConfiguration.FaxSendMode.TxPWD;

            #endregion FaxSendMode

            #region IfaxMode

            // Only Capability is copied from the fax IfaxMode; no other member of that object is
            // touched here.
            DataObjectV719.Device.Address.Parameter.CCapability tempCapability =
                tempFaxConfiguration.IfaxMode.Capability;

            tempCapability.IfaxCapability =
                source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            #region ResolutionCapability

            DataObjectV719.Device.Address.Parameter.CResolutionCapability tempResolutionCapability =
                tempCapability.ResolutionCapability;

            // The V60 resolution flags are strings while the V719 ones are bool, so each value goes
            // through ChengeBoolean.
            tempResolutionCapability.IsResol200_100 =
                    ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            tempResolutionCapability.IsResol200_200 =
                    ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            tempResolutionCapability.IsResol300_300 =
                    ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            tempResolutionCapability.IsResol400_400 =
                    ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            tempResolutionCapability.IsResol600_600 =
                    ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            #endregion ResolutionCapability

            #region PaperCapability

            // Unlike the resolution flags, the paper and compression flags are copied directly,
            // with no conversion.
            DataObjectV719.Device.Address.Parameter.CPaperCapability tempPaperCapability =
                tempCapability.PaperCapability;

            tempPaperCapability.IsFaxOriginalWidth1 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            tempPaperCapability.IsFaxOriginalWidth2 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            tempPaperCapability.IsFaxOriginalWidth3 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            #endregion PaperCapability

            #region Compression

            DataObjectV719.Device.Address.Parameter.CCompression tempCompression =
                tempCapability.Compression;

            tempCompression.IsMh =
                source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            tempCompression.IsMr =
                source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            tempCompression.IsMmr =
                source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            tempCompression.IsJbig =
                source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            #endregion Compression

            #endregion IfaxMode

            #endregion FaxConfiguration

            // The edit flag is mapped through GetEditFlag rather than assigned, because the source
            // flag is the V60 enum and the target is the V719 enum.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            #endregion Abbr
            return dest;
        }

        /// <summary>
        /// 文字列からブール値への変換を行う。
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        private static bool ChengeBoolean(string strParam)
        {
            // The initial true never survives, because both branches below assign the result.
            bool boolRetParam = true;

            // An empty string is read as false. A null string fails this test and goes to
            // Convert.ToBoolean, which returns false for null.
            if (strParam == "")
            {
                boolRetParam = false;
            }
            else
            {
                // Convert.ToBoolean accepts only true or false text, ignoring case and surrounding
                // white space. So "TRUE" gives true, while text such as "1" or "yes" throws a
                // FormatException that propagates out of ConvertItem.
                boolRetParam = System.Convert.ToBoolean(strParam);
            }

            return boolRetParam;
        }



        /// <summary>
        /// 変換処理
        /// </summary>
        /// <param name="sourceList">V60の宛先情報リスト</param>
        /// <returns>V719の宛先情報リスト</returns>
        public static DataObjectV719.Device.Address.CAbbrCollection Convert(
            DataObjectV60.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, every source entry is converted and none is filtered by
            // send mode, so the result has the same count and order as the source.
            DataObjectV719.Device.Address.CAbbrCollection destList = new DataObjectV719.Device.Address.CAbbrCollection();
            foreach (DataObjectV60.Device.Address.CAbbr item in sourceList)
            {
                // Uses the reflection-based overload below, not ConvertItem.
                destList.Add(Convert(item));
            }

            return destList;
        }

        /// <summary>
        /// 変換処理
        /// </summary>
        /// <param name="source">V60の宛先情報</param>
        /// <returns>V719の宛先情報</returns>
        public static DataObjectV719.Device.Address.CAbbr Convert(
            DataObjectV60.Device.Address.CAbbr source)
        {
            // SetDefault runs first so that fields the reflection copy does not reach keep V719
            // defaults.
            DataObjectV719.Device.Address.CAbbr dest = new DataObjectV719.Device.Address.CAbbr();

            dest.SetDefault(true);

            // objDest refers to the same object as dest, which is what the method returns, so the
            // copy has to write into that object.
            object objDest = dest;

            // Fills dest by reflection in CopyMethod.PropToField mode, instead of the explicit
            // assignments ConvertItem uses; CTransferByReflection decides which members are
            // matched.
            CTransferByReflection.Transfer(
                source, ref objDest,
                CTransferByReflection.CopyMethod.PropToField);

            // Set after the transfer so the mapped edit flag replaces whatever the reflection copy
            // left there; the two flag enums are different types.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        #endregion
    }
}
