/*
 * Converts V30 address-book entries into V79 entries, either as a new filtered list or by writing
 * into existing slots of a V79 list. CreateCollection and MoveCollection both use IsEnableSendMode
 * to drop entries whose send mode is not registered, then pass each kept entry to ConvertItem.
 * ConvertItem copies the entry field by field into nested objects that the destination already
 * holds, and replaces the reference licence with fixed values. It maps the string capability flags
 * and the edit flag through CCommon. MoveCollection relies on ConvertItem filling a non-null
 * destination in place, so list elements are updated without being reassigned.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.Common;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
using CAbbrV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr;
using CAbbrCollectionV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection;
using CAbbrV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr;
using CAbbrCollectionV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection;
using CReferLicenceV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CReferLicence;
using CSendConfigurationV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CSendConfiguration;
using CNotificationModeV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CNotificationMode;
using CEmailInfoV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CEmailInfo;
using CAddressInfoV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CAddressInfo;
using CFtpServerModeV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CFtpServerMode;
using CSmbModeV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CSmbMode;
using CBoxModeV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CBoxMode;
using CIPAddressFaxModeV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CIPAddressFaxMode;
using CFaxConfigurationV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CFaxConfiguration;
using CFaxCommonModeV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CFaxCommonMode;
using CCommLineV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CCommLine;
using CInOutSideV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CInOutSide;
using CFaxSendModeV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CFaxSendMode;
using CTimerV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CTimer;
using CTimeAccessValueV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CTimeAccessValue;
using CCapabilityV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CCapability;
using CResolutionCapabilityV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CResolutionCapability;
using CPaperCapabilityV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CPaperCapability;
using CCompressionV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CCompression;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.Address
{
    /// <summary>
    /// Abbr
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// リスト変換
        /// 無効中や一時停止中のアドレス帳オブジェクトをリストから削除する
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static CAbbrCollectionV79 CreateCollection(CAbbrCollectionV30 sourceList)
        {
            // A new list is built on each call, and entries are added in source order, so
            // positions shift whenever an entry is skipped. For example, source entries A, B and C
            // with B not registered give the two-item list A, C.
            CAbbrCollectionV79 destList = new CAbbrCollectionV79();
            foreach (CAbbrV30 item in sourceList)
            {
                // This is reset to null for every item, so ConvertItem allocates a new V79 entry
                // instead of overwriting the previous one.
                CAbbrV79 tmpDest = null;
                // Only the send mode decides whether an entry is kept here; the edit flag is not
                // checked in this path.
                if (IsEnableSendMode(item))
                {
                    destList.Add(ConvertItem(item, ref tmpDest));
                }
            }
            return destList;
        }

        /// <summary>
        /// 部分リスト変換
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        /// <returns>変換した要素数</returns>
        public static int MoveCollection(CAbbrCollectionV30 sourceList,
                                    ref CAbbrCollectionV79 destList, int intStartIndex)
        {
            // Holds the destination indices of entries flagged Modified, in ascending order;
            // intEditFlagCount is its length.
            int[] arrEditFlagIndex = null;
            int intEditFlagCount = 0;
            // Counts how many flagged slots have been filled, and is also the return value.
            int intDestIndex = 0;

            // The comparison uses Count, so a start index up to the last index is processed.
            // For example, with Count 5 intStartIndex 0 to 4 are processed.
            if (intStartIndex < destList.Count)
            {
                // The scan runs from intStartIndex to the end of the list, so slots before
                // intStartIndex are never selected.
                for (int iDest = intStartIndex; iDest <= destList.Count - 1; iDest++)
                {
                    // The edit flag is read from the V79 destination list, not from the source.
                    DataObjectV79.Device.Common.CEnumDefine.EEditFlag result = destList[iDest].EditFlag;
                    if ((result == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified) ||
                        (result == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified))
                    {
                        // The index array grows by one element per hit: a larger array is
                        // allocated, the earlier indices are copied across, and the new index is
                        // appended. With hits at 2 and 4 the array goes from [2] to [2, 4].
                        int[] objWork = arrEditFlagIndex;
                        arrEditFlagIndex = new int[intEditFlagCount + 1];
                        if (objWork != null) Array.Copy(objWork, arrEditFlagIndex, Math.Min(intEditFlagCount + 1, objWork.Length));
                        arrEditFlagIndex[intEditFlagCount] = iDest;
                        intEditFlagCount += 1;
                    }
                }

                // If no slot from intStartIndex onward is Modified, the source is never read and 0
                // is returned.
                if (intEditFlagCount > 0)
                {
                    // The whole source list is walked from its start on every call; intStartIndex
                    // only offsets the destination.
                    foreach (CAbbrV30 item in sourceList)
                    {
                        DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag result = item.EditFlag;
                        // Only source entries whose edit flag is Registered, Appended or Modified
                        // are candidates. Any other flag, such as OnError, skips the entry without
                        // using a slot.
                        if ((result == DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered) ||
                            (result == DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended) ||
                            (result == DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified))
                        {
                            if(IsEnableSendMode(item) && intDestIndex < intEditFlagCount)
                            {
                                // Source entries are matched to flagged dest slots one for one. If
                                // more source entries qualify than there are flagged slots,
                                // the extra source entries are not converted.
                                CAbbrV79 tmpDest = destList[arrEditFlagIndex[intDestIndex]];
                                // tmpDest is the existing list element and not null, so
                                // ConvertItem writes into it in place and destList itself is never
                                // replaced. The element's EditFlag is also overwritten with the
                                // mapped source flag.
                                CAbbr.ConvertItem(item, ref tmpDest);
                                intDestIndex += 1;
                            }
                        }
                    }
                }
            }
            // Returns the number of slots overwritten. For example, with a destination Count of 5,
            // intStartIndex 1 and slots 2 and 4 Modified, the index list is [2, 4]. Three
            // qualifying source entries then fill slots 2 and 4 in that order, and 2 is returned.
            // If intStartIndex is at or past Count, 0 is returned.
            return intDestIndex;
        }
        #region private

        /// <summary>
        /// 宛先が有効であればTrueを返す
        /// </summary>
        private static bool IsEnableSendMode(CAbbrV30 source)
        {
            // The send mode is read from the V30 entry itself. Only the NotRegistered value makes
            // the entry invalid; every other value counts as a usable destination.
            DataObjectV30.Device.Common.CEnumDefine.SendModeType eSendMode = source.WhatIsMySendMode();
            if (eSendMode == DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                eSendMode == DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                eSendMode == DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }
            return true;
        }

        #region アイテム変換

        /// <summary>
        /// アイテム変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static CAbbrV79 ConvertItem(CAbbrV30 source, ref CAbbrV79 dest)
        {
            // A null dest gets a new V79 entry, which is both returned and written back through
            // ref. A non-null dest is filled in place and keeps any fields this method does not
            // set.
            if (dest == null)
            {
                dest = new CAbbrV79();
            }
            CAbbrV79 tmpDest = dest;

            // The top-level fields are copied across with no conversion.
            tmpDest.AbbrNo = source.AbbrNo;
            tmpDest.Name = source.Name;
            tmpDest.SearchKey = source.SearchKey;
            tmpDest.IsWellUse = source.IsWellUse;
            tmpDest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            //利用制限
            #region Update for DCB754
            tmpDest.ReferLicence = new DataObjectV79.Device.Address.Parameter.CReferLicence();
            // Unlike the other nested parts, the reference licence is always replaced by a new
            // object. Its usage mode is fixed to "Level" and its group number to "0", and only the
            // permitted level comes from the source.
            tmpDest.ReferLicence.UseReferLicence = "Level";
            tmpDest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            tmpDest.ReferLicence.ReferGroupNo = "0";
            #endregion

            // From here on, the method writes into sub-objects already attached to dest, such as
            // SendConfiguration and its AddressInfo. None of them are created here, so they must
            // already exist on dest.
            CSendConfigurationV79 tmpDestSendConfiguration = tmpDest.SendConfiguration;
            tmpDestSendConfiguration.SendGroup =
                source.SendConfiguration.SendGroup;
            //通知方法
            CNotificationModeV79 tmpDestNotificationMode = tmpDestSendConfiguration.NotificationMode;
            // Only the notification flag and the e-mail recipient info are carried over from the
            // notification mode.
            tmpDestNotificationMode.IsNotification =
                source.SendConfiguration.NotificationMode.IsNotification;
            tmpDestNotificationMode.EmailMode.ToInfo =
                source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            CEmailInfoV79 tmpDestEmailInfo = tmpDestSendConfiguration.EmailInfo;
            tmpDestEmailInfo.SubjectNo =
                source.SendConfiguration.EmailInfo.SubjectNo;
            tmpDestEmailInfo.ContentsNo =
                source.SendConfiguration.EmailInfo.ContentsNo;
            //送信ジョブの方法


            tmpDestSendConfiguration.TargetAddressType =
                source.SendConfiguration.TargetAddressType;
            // Every send-mode variant of the address is copied, not only the one named by
            // SendMode, so the V79 entry keeps the FTP, SMB, box, fax, Ifax, SIP fax and
            // IP-address fax details side by side.
            CAddressInfoV79 tmpDestAddressInfo = tmpDestSendConfiguration.AddressInfo;
            tmpDestAddressInfo.SendMode =
                source.SendConfiguration.AddressInfo.SendMode;
            tmpDestAddressInfo.EmailMode.ToInfo =
                source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            CFtpServerModeV79 tmpDestFtpServerMode = tmpDestAddressInfo.FtpServerMode;
            tmpDestFtpServerMode.User =
                source.SendConfiguration.AddressInfo.FtpServerMode.User;
            tmpDestFtpServerMode.Password =
                source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            tmpDestFtpServerMode.Folder =
                source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            tmpDestFtpServerMode.Address =
                source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            tmpDestFtpServerMode.PortNo =
                source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            tmpDestFtpServerMode.IsProxy =
                source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            tmpDestFtpServerMode.IsAnonymous =
                source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            tmpDestFtpServerMode.IsPassive =
                source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            CSmbModeV79 tmpDestSmbMode = tmpDestAddressInfo.SmbMode;
            tmpDestSmbMode.Host =
                source.SendConfiguration.AddressInfo.SmbMode.Host;
            tmpDestSmbMode.User =
                source.SendConfiguration.AddressInfo.SmbMode.User;
            tmpDestSmbMode.Password =
                source.SendConfiguration.AddressInfo.SmbMode.Password;
            tmpDestSmbMode.Folder =
                source.SendConfiguration.AddressInfo.SmbMode.Folder;

            CBoxModeV79 tmpDestBoxMode = tmpDestAddressInfo.BoxMode;
            tmpDestBoxMode.Name =
                source.SendConfiguration.AddressInfo.BoxMode.Name;
            tmpDestBoxMode.BoxID =
                source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            tmpDestAddressInfo.FaxMode.PhoneNumber =
                source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            tmpDestAddressInfo.IfaxMode.ToInfo =
                source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            tmpDestAddressInfo.SipFaxMode.PhoneNumber =
                source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;


            CIPAddressFaxModeV79 tmpDestIPAddressFaxMode = tmpDestAddressInfo.IPAddressFaxMode;
            tmpDestIPAddressFaxMode.Host =
                source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            tmpDestIPAddressFaxMode.PortNo =
                source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            // The abbreviation and group numbers inside the address info are copied separately
            // from the entry-level AbbrNo set above.
            tmpDestAddressInfo.AbbrNo =
                source.SendConfiguration.AddressInfo.AbbrNo;
            tmpDestAddressInfo.GroupAbbrNo =
                source.SendConfiguration.AddressInfo.GroupAbbrNo;

            // The fax settings are copied value for value through the network fax, common and send
            // modes, including the nested line, side and timer objects. No value is range-checked
            // here, so a timer hour or minute passes through unchanged.
            CFaxConfigurationV79 tmpDestFaxConfiguration = tmpDest.FaxConfiguration;
            tmpDestFaxConfiguration.NetworkFaxMode.Model =
                source.FaxConfiguration.NetworkFaxMode.Model;

            CFaxCommonModeV79 tmpDestFaxCommonMode = tmpDestFaxConfiguration.FaxCommonMode;
            tmpDestFaxCommonMode.FaxCapability =
                source.FaxConfiguration.FaxCommonMode.FaxCapability;
            CCommLineV79 tmpDestCommLine = tmpDestFaxCommonMode.CommLine;
            tmpDestCommLine.IsAutoInfo =
                source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            tmpDestCommLine.Line =
                source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            tmpDestFaxCommonMode.IsOverseas =
                source.FaxConfiguration.FaxCommonMode.IsOverseas;
            tmpDestFaxCommonMode.IsEcmOFF =
                source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            tmpDestFaxCommonMode.IsV34ModemOFF =
                source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            CInOutSideV79 tmpDestInOutSide = tmpDestFaxCommonMode.InOutSide;
            tmpDestInOutSide.Enable =
                source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            tmpDestInOutSide.Side =
                source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            tmpDestFaxCommonMode.NumberOfOriginal =
                source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            tmpDestFaxCommonMode.IsCheck =
                source.FaxConfiguration.FaxCommonMode.IsCheck;

            CFaxSendModeV79 tmpDestFaxSendMode = tmpDestFaxConfiguration.FaxSendMode;
            tmpDestFaxSendMode.IsQuickSend =
                source.FaxConfiguration.FaxSendMode.IsQuickSend;
            tmpDestFaxSendMode.IsPasswordSend =
                source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            tmpDestFaxSendMode.IsPollingSend =
                source.FaxConfiguration.FaxSendMode.IsPollingSend;
            tmpDestFaxSendMode.IsFCode =
                source.FaxConfiguration.FaxSendMode.IsFCode;
            tmpDestFaxSendMode.IdSend =
                source.FaxConfiguration.FaxSendMode.IdSend;
            CTimerV79 tmpDestFaxSendModeTimer = tmpDestFaxSendMode.Timer;
            tmpDestFaxSendModeTimer.IsEnable =
                source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            CTimeAccessValueV79 tmpDestFaxSendModeTimerTimeAccessValue = tmpDestFaxSendModeTimer.TimeAccessValue;
            tmpDestFaxSendModeTimerTimeAccessValue.Hour =
                source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            tmpDestFaxSendModeTimerTimeAccessValue.Minute =
                source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            tmpDestFaxSendMode.TxSUB =
                source.FaxConfiguration.FaxSendMode.TxSUB;
            tmpDestFaxSendMode.TxPWD =
                source.FaxConfiguration.FaxSendMode.TxPWD;

            // The V30 Ifax capability and resolution flags are strings and go through
            // ChengeBoolean: an empty string becomes false, values such as "True" or "false" parse
            // normally, and any other text throws. The paper and compression flags are copied
            // directly without conversion.
            CCapabilityV79 tmpDestIfaxModeCapability = tmpDestFaxConfiguration.IfaxMode.Capability;
            tmpDestIfaxModeCapability.IsIfaxCapability =
                Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability);
            CResolutionCapabilityV79 tmpDestIfaxModeCapabilityReso = tmpDestIfaxModeCapability.ResolutionCapability;
            tmpDestIfaxModeCapabilityReso.IsResol200_100 =
                Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            tmpDestIfaxModeCapabilityReso.IsResol200_200 =
                Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            tmpDestIfaxModeCapabilityReso.IsResol300_300 =
                Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            tmpDestIfaxModeCapabilityReso.IsResol400_400 =
                Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            tmpDestIfaxModeCapabilityReso.IsResol600_600 =
                Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            CPaperCapabilityV79 tmpDestIfaxModeCapabilityPaper = tmpDestIfaxModeCapability.PaperCapability;
            tmpDestIfaxModeCapabilityPaper.IsFaxOriginalWidth1 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            tmpDestIfaxModeCapabilityPaper.IsFaxOriginalWidth2 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            tmpDestIfaxModeCapabilityPaper.IsFaxOriginalWidth3 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            CCompressionV79 tmpDestIfaxModeCapabilityCompress = tmpDestIfaxModeCapability.Compression;
            tmpDestIfaxModeCapabilityCompress.IsMh =
                source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            tmpDestIfaxModeCapabilityCompress.IsMr =
                source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            tmpDestIfaxModeCapabilityCompress.IsMmr =
                source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            tmpDestIfaxModeCapabilityCompress.IsJbig =
                source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The edit flag is set last and mapped through GetEditFlag, so an unrecognised V30
            // flag arrives as OnError.
            tmpDest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // Returns the same object that dest now refers to, so callers can use either the
            // return value or the ref argument.
            return dest;
        }

        #endregion

        #endregion
    }
}
