/*
 * Converts CAbbr entries from the V79 address model to the V77 model, either into new V77
 * collections or by overwriting entries already held in a V77 list. CreateCollection and the
 * collection overload of Convert both build a fresh list. CreateCollection copies field by field
 * through ConvertItem and drops entries whose send mode is NotRegistered, while Convert keeps
 * every entry and copies through a default-initialized object and a reflection transfer.
 * MoveCollection first records the V77 slots flagged Modified or Deleted from a start index on,
 * then overwrites those slots in order with changed V79 entries. ConvertItem either allocates or
 * reuses the target, and ends by mapping the edit flag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

using NewAddress = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using OldAddress = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;
using OldAddressParam = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.Parameter;
using OldEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV77.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV77.Address
{
    /// <summary>
    /// Holds only static methods and keeps no state between calls, so each call works only on the
    /// collections and items passed to it.
    /// </summary>
    public class CAbbr
    {
        // 短縮先登録
        public static OldAddress.CAbbrCollection CreateCollection(CAbbrCollection sourceList)
        {
            // Entries with send mode NotRegistered are left out, so this list can be shorter than
            // sourceList and its indexes need not match. For example, four source entries with the
            // second one NotRegistered give three entries, and source index 2 lands at index 1.
            OldAddress.CAbbrCollection destList = new OldAddress.CAbbrCollection();
            foreach (NewAddress.CAbbr item in sourceList)
            {
                // Reset to null on every pass so ConvertItem allocates a new V77 entry. If this
                // were declared outside the loop, the second pass would overwrite the first object
                // and add the same instance again.
                OldAddress.CAbbr addItem = null;
                if (IsEnableSendMode(item) == false)
                {
                    continue;
                }
                // ConvertItem returns the same object it stores in addItem, so the returned value
                // is what goes into the list.
                destList.Add(ConvertItem(item, ref addItem));
            }

            return destList;
        }

        // 短縮先登録
        public static int MoveCollection(
            CAbbrCollection sourceList, ref OldAddress.CAbbrCollection destList, int intStartIndex)
        {
            // 退避領域
            int[] iarrChanged = null;
            // Counts the recorded slots and also gives the next free position in iarrChanged.
            int iCountChange = 0;
            // Counts the slots actually overwritten, and it is what the method returns.
            int iMoveCount = 0;
            // 変更された要素のインデックを格納
            if (intStartIndex <= destList.Count - 1)
            {
                // The enclosing check leaves nothing recorded when intStartIndex is past the last
                // element. For example, with Count 3 and a start of 3 the check fails and the
                // method returns 0.
                int intMax = destList.Count - 1;
                for (int ii = intStartIndex; ii <= intMax; ii++)
                {
                    // 追加・変更・削除の判別
                    switch (destList[ii].EditFlag)
                    {
                        // Only Modified and Deleted slots may be reused. Slots with any other
                        // flag, Appended included, are never recorded or written.
                        case OldEnumDefine.EEditFlag.Modified:
                        case OldEnumDefine.EEditFlag.Deleted:
                            // Array.Resize on a null array creates a new array of the given
                            // length, so the first hit needs no separate allocation. Each later
                            // hit grows the array by one and keeps the earlier indexes.
                            Array.Resize(ref iarrChanged, iCountChange + 1);
                            iarrChanged[iCountChange] = ii;  // 変更された要素のindex
                            iCountChange++;
                            break;
                        default:
                            break;
                    }
                }
            }

            // 上記で退避した要素があったときのみ
            if (iCountChange > 0)
            {
                // Runs only when reusable slots were found. Otherwise sourceList is never read and
                // the method returns 0.
                foreach (NewAddress.CAbbr item in sourceList)
                {
                    // 追加・変更・削除の判別
                    switch (item.EditFlag)
                    {
                        // Only changed source entries are candidates. Among them, entries whose
                        // send mode is NotRegistered are skipped without using up a slot.
                        case CEnumDefine.EEditFlag.Appended:
                        case CEnumDefine.EEditFlag.Modified:
                        case CEnumDefine.EEditFlag.Deleted:
                            // 送信先区分によって取り扱いを変えている
                            if (IsEnableSendMode(item) == false)
                            {
                                continue;
                            }
                            break;
                        default:
                            // Registered and all other flags go straight to the next source item
                            // without touching iMoveCount.
                            continue;// if文の外
                    }// switch文の外

                    // Takes the next recorded slot in the order the scan found it. Once every
                    // collected slot is used, the remaining source entries are not written.
                    if (iMoveCount >= iCountChange) break;
                    // Slots are filled in the order the scan found them. For example, with a start
                    // of 1 and dest flags Registered, Modified, Registered, Deleted, Appended, the
                    // recorded slots are 1 and 3. Source entries Appended A, Registered B,
                    // Modified C and Deleted D, all enabled, put A in slot 1 and C in slot 3, and
                    // the loop stops before D, returning 2.
                    OldAddress.CAbbr destItem = destList[iarrChanged[iMoveCount]];
                    // destItem is the list's own element and is not null, since its EditFlag was
                    // read during the scan. ConvertItem therefore overwrites it in place and the
                    // list sees the change without a reassignment. Its EditFlag becomes the mapped
                    // source flag.
                    ConvertItem(item, ref destItem);	// 上書き
                    iMoveCount++;
                }
            }
            // Ranges from 0 to the number of recorded slots. Recorded slots that were not reached
            // keep their old contents and flags.
            return iMoveCount;
        }

        // 送信先区分によって取り扱いを変えている判定
        private static bool IsEnableSendMode(NewAddress.CAbbr source)
        {
            // Only NotRegistered disables an entry, and any other send mode value is treated as
            // enabled.
            CEnumDefine.SendModeType sendModeType = source.WhatIsMySendMode();
            switch (sendModeType)
            {
                case CEnumDefine.SendModeType.NotRegistered:
                    return false;
            }
            return true;
        }


        // Addを受取って,Dest側に追加（またはOverWrite上書き）する
        public static OldAddress.CAbbr ConvertItem(NewAddress.CAbbr source, ref OldAddress.CAbbr dest)
        {
            // A null dest gets a new object, and a non-null dest is overwritten in place.
            // CreateCollection relies on the first case and MoveCollection on the second. Every
            // nested object below except ReferLicence is read from dest rather than created, so it
            // must already exist whether dest is new or reused.
            if (dest == null)
            {
                dest = new OldAddress.CAbbr();
            }

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is the only nested object replaced instead of filled, so a reused dest
            // loses its previous one. Only ReferPossibleLevel comes from the source, and the other
            // two members get fixed values.
            dest.ReferLicence = new OldAddressParam.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level"; // Group(利用できない)
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0"; // 対応機種に項目なしのため0を指定

            #region SendConfiguration
            // The nested objects are fetched once into locals that refer to dest's own objects, so
            // writing through the locals updates dest.
            OldAddressParam.CSendConfiguration destSendConfiguration = dest.SendConfiguration;
            CSendConfiguration sourceSendConfiguration = source.SendConfiguration;
            // SendGroup
            destSendConfiguration.SendGroup = sourceSendConfiguration.SendGroup;

            #region NotificationMode
            // Only IsNotification and EmailMode.ToInfo are written on the notification settings,
            // and this method touches nothing else on them.
            OldAddressParam.CNotificationMode destNotificationMode = destSendConfiguration.NotificationMode; ;
            CNotificationMode sourceNotificationMode = sourceSendConfiguration.NotificationMode;
            destNotificationMode.IsNotification = sourceNotificationMode.IsNotification;
            // EmailMode
            destNotificationMode.EmailMode.ToInfo = sourceNotificationMode.EmailMode.ToInfo;
            #endregion // NotificationMode

            #region EmailInfo
            OldAddressParam.CEmailInfo destEmailInfo = destSendConfiguration.EmailInfo;
            CEmailInfo sourceEmailInfo = sourceSendConfiguration.EmailInfo;

            destEmailInfo.SubjectNo = sourceEmailInfo.SubjectNo;
            destEmailInfo.ContentsNo = sourceEmailInfo.ContentsNo;

            #endregion // EmailInfo

            // TargetAddressType
            destSendConfiguration.TargetAddressType = sourceSendConfiguration.TargetAddressType;
            #region AddressInfo
            OldAddressParam.CAddressInfo destAddressInfo = destSendConfiguration.AddressInfo;
            CAddressInfo sourceAddressInfo = sourceSendConfiguration.AddressInfo;

            // SendMode
            destAddressInfo.SendMode = sourceAddressInfo.SendMode;
            // EmailMode
            destAddressInfo.EmailMode.ToInfo = sourceAddressInfo.EmailMode.ToInfo;

            #region FtpServerMode
            OldAddressParam.CFtpServerMode destFtpServerMode = destAddressInfo.FtpServerMode;
            CFtpServerMode sourceFtpServerMode = sourceAddressInfo.FtpServerMode;

            destFtpServerMode.User = sourceFtpServerMode.User;
            destFtpServerMode.Password = sourceFtpServerMode.Password;
            destFtpServerMode.Folder = sourceFtpServerMode.Folder;
            destFtpServerMode.Address = sourceFtpServerMode.Address;
            destFtpServerMode.PortNo = sourceFtpServerMode.PortNo;
            destFtpServerMode.IsProxy = sourceFtpServerMode.IsProxy;
            destFtpServerMode.IsAnonymous = sourceFtpServerMode.IsAnonymous;
            destFtpServerMode.IsPassive = sourceFtpServerMode.IsPassive;

            #endregion // FtpServerMode

            #region SmbMode
            OldAddressParam.CSmbMode destSmbMode = destAddressInfo.SmbMode;
            CSmbMode sourceSmbMode = sourceAddressInfo.SmbMode;

            destSmbMode.Host = sourceSmbMode.Host;
            destSmbMode.User = sourceSmbMode.User;
            destSmbMode.Password = sourceSmbMode.Password;
            destSmbMode.Folder = sourceSmbMode.Folder;

            #endregion // SmbMode

            #region BoxMode
            OldAddressParam.CBoxMode destBoxMode = destAddressInfo.BoxMode;
            CBoxMode sourceBoxMode = sourceAddressInfo.BoxMode;

            destBoxMode.Name = sourceBoxMode.Name;
            destBoxMode.BoxID = sourceBoxMode.BoxID;

            #endregion // BoxMode

            #region FaxSendMode
            destAddressInfo.FaxMode.PhoneNumber = sourceAddressInfo.FaxMode.PhoneNumber;
            #endregion // FaxSendMode

            #region IfaxMode
            destAddressInfo.IfaxMode.ToInfo = sourceAddressInfo.IfaxMode.ToInfo;
            #endregion // IfaxMode

            #region SipFaxMode
            destAddressInfo.SipFaxMode.PhoneNumber = sourceAddressInfo.SipFaxMode.PhoneNumber;
            #endregion // SipFaxMode

            #region IPAddressFaxMode
            OldAddressParam.CIPAddressFaxMode destIPAddressFaxMode = destAddressInfo.IPAddressFaxMode;
            CIPAddressFaxMode sourceIPAddressFaxMode = sourceAddressInfo.IPAddressFaxMode;

            destIPAddressFaxMode.Host = sourceIPAddressFaxMode.Host;
            destIPAddressFaxMode.PortNo = sourceIPAddressFaxMode.PortNo;
            #endregion // IPAddressFaxMode

            #region WebDavMode
            OldAddressParam.CWebDavMode destWebDavMode = destAddressInfo.WebDavMode;
            CWebDavMode sourceWebDavMode = sourceAddressInfo.WebDavMode;

            destWebDavMode.Address = sourceWebDavMode.Address;
            destWebDavMode.Folder = sourceWebDavMode.Folder;
            destWebDavMode.IsProxy = sourceWebDavMode.IsProxy;
            destWebDavMode.IsSsl = sourceWebDavMode.IsSsl;
            destWebDavMode.Password = sourceWebDavMode.Password;
            destWebDavMode.PortNo = sourceWebDavMode.PortNo;
            destWebDavMode.User = sourceWebDavMode.User;
            #endregion // WebDavMode

            // AbbrNo here belongs to the send configuration's address info and is set apart from
            // the top-level dest.AbbrNo copied earlier.
            destAddressInfo.AbbrNo = sourceAddressInfo.AbbrNo;
            destAddressInfo.GroupAbbrNo = sourceAddressInfo.GroupAbbrNo;
            // SmimeSetting is filled member by member on dest's existing object, while SmimeData
            // is assigned as a whole.
            destAddressInfo.SmimeSetting.AddressNo = sourceAddressInfo.SmimeSetting.AddressNo;
            destAddressInfo.SmimeSetting.AddressType = sourceAddressInfo.SmimeSetting.AddressType;
            destAddressInfo.SmimeSetting.CertSize = sourceAddressInfo.SmimeSetting.CertSize;
            destAddressInfo.SmimeSetting.CertData = sourceAddressInfo.SmimeSetting.CertData;
            destAddressInfo.SmimeData = sourceAddressInfo.SmimeData;

            #endregion // AddressInfo

            #endregion // SendConfiguration

            #region FaxConfiguration
            OldAddressParam.CFaxConfiguration destFaxConfig = dest.FaxConfiguration;
            CFaxConfiguration sourceFaxConfig = source.FaxConfiguration;

            #region NetworkFaxMode
            // Model is the only network fax value this method writes.
            destFaxConfig.NetworkFaxMode.Model = sourceFaxConfig.NetworkFaxMode.Model;
            #endregion // NetworkFaxMode

            #region CFaxCommonMode
            OldAddressParam.CFaxCommonMode destFaxCommonMode = destFaxConfig.FaxCommonMode;
            CFaxCommonMode sourceFaxCommonMode = sourceFaxConfig.FaxCommonMode;

            destFaxCommonMode.FaxCapability = sourceFaxCommonMode.FaxCapability;
            #region CommLine
            OldAddressParam.CCommLine destCommLine = destFaxCommonMode.CommLine;
            CCommLine sourceCommLine = sourceFaxCommonMode.CommLine;

            destCommLine.IsAutoInfo = sourceCommLine.IsAutoInfo;
            destCommLine.Line = sourceCommLine.Line;
            #endregion // CommLine

            destFaxCommonMode.IsOverseas = sourceFaxCommonMode.IsOverseas;
            destFaxCommonMode.IsEcmOFF = sourceFaxCommonMode.IsEcmOFF;
            destFaxCommonMode.IsV34ModemOFF = sourceFaxCommonMode.IsV34ModemOFF;

            #region InOutSide
            OldAddressParam.CInOutSide destInOutSide = destFaxCommonMode.InOutSide;
            CInOutSide sourceInOutSide = sourceFaxCommonMode.InOutSide;

            destInOutSide.Enable = sourceInOutSide.Enable;
            destInOutSide.Side = sourceInOutSide.Side;

            #endregion // InOutSide

            destFaxCommonMode.NumberOfOriginal = sourceFaxCommonMode.NumberOfOriginal;
            destFaxCommonMode.IsCheck = sourceFaxCommonMode.IsCheck;

            #endregion // CFaxCommonMode


            #region FaxSendMode
            OldAddressParam.CFaxSendMode destFaxSendMode = destFaxConfig.FaxSendMode;
            CFaxSendMode sourceFaxSendMode = sourceFaxConfig.FaxSendMode;

            destFaxSendMode.IsQuickSend = sourceFaxSendMode.IsQuickSend;
            destFaxSendMode.IsPasswordSend = sourceFaxSendMode.IsPasswordSend;
            destFaxSendMode.IsPollingSend = sourceFaxSendMode.IsPollingSend;
            destFaxSendMode.IsFCode = sourceFaxSendMode.IsFCode;
            destFaxSendMode.IdSend = sourceFaxSendMode.IdSend;

            #region Timer
            OldAddressParam.CTimer destTimer = destFaxSendMode.Timer;
            CTimer sourceTimer = sourceFaxSendMode.Timer;

            destTimer.IsEnable = sourceTimer.IsEnable;

            #region TimeAccessValue
            OldAddressParam.CTimeAccessValue destTimeAccessValue = destTimer.TimeAccessValue;
            CTimeAccessValue sourceTimeAccessValue = sourceTimer.TimeAccessValue;

            destTimeAccessValue.Hour = sourceTimeAccessValue.Hour;
            destTimeAccessValue.Minute = sourceTimeAccessValue.Minute;

            #endregion // TimeAccessValue

            #endregion // Timer

            destFaxSendMode.TxSUB = sourceFaxSendMode.TxSUB;
            destFaxSendMode.TxPWD = sourceFaxSendMode.TxPWD;

            #endregion // FaxSendMode

            #region IfaxMode
            OldAddressParam.CIfaxCapability destIfaxMode = destFaxConfig.IfaxMode;
            CIfaxCapability sourceIfaxMode = sourceFaxConfig.IfaxMode;

            #region Capability
            OldAddressParam.CCapability destCapability = destIfaxMode.Capability;
            CCapability sourceCapability = sourceIfaxMode.Capability;

            destCapability.IfaxCapability = sourceCapability.IfaxCapability;

            #region ResolutionCapability
            OldAddressParam.CResolutionCapability destResolutionCapability = destCapability.ResolutionCapability;
            CResolutionCapability sourceResolutionCapability = sourceCapability.ResolutionCapability;
            //bool
            destResolutionCapability.IsResol200_100 = ChengeBoolean(sourceResolutionCapability.Resol200_100);
            // Resolution flags are strings in V79 and bools in V77. Each goes through the private
            // ChengeBoolean, so "" gives false, and text other than true or false in any case
            // throws FormatException. That aborts the method with dest partly written, including a
            // list element reused by MoveCollection.
            destResolutionCapability.IsResol200_200 = ChengeBoolean(sourceResolutionCapability.Resol200_200);
            destResolutionCapability.IsResol300_300 = ChengeBoolean(sourceResolutionCapability.Resol300_300);
            destResolutionCapability.IsResol400_400 = ChengeBoolean(sourceResolutionCapability.Resol400_400);
            destResolutionCapability.IsResol600_600 = ChengeBoolean(sourceResolutionCapability.Resol600_600);

            #endregion // ResolutionCapability

            #region PaperCapability
            OldAddressParam.CPaperCapability destPaperCapability = destCapability.PaperCapability;
            CPaperCapability sourcePaperCapability = sourceCapability.PaperCapability;

            // Paper width and compression flags are bool on both sides, so they are assigned
            // directly without conversion.
            destPaperCapability.IsFaxOriginalWidth1 = sourcePaperCapability.IsFaxOriginalWidth1;
            destPaperCapability.IsFaxOriginalWidth2 = sourcePaperCapability.IsFaxOriginalWidth2;
            destPaperCapability.IsFaxOriginalWidth3 = sourcePaperCapability.IsFaxOriginalWidth3;

            #endregion // PaperCapability

            #region Compression
            OldAddressParam.CCompression destCompression = destCapability.Compression;
            CCompression sourceCompression = sourceCapability.Compression;

            destCompression.IsMh = sourceCompression.IsMh;
            destCompression.IsMr = sourceCompression.IsMr;
            destCompression.IsMmr = sourceCompression.IsMmr;
            destCompression.IsJbig = sourceCompression.IsJbig;
            #endregion // Compression

            #endregion // Capability

            #endregion // IfaxMode

            #endregion // FaxConfiguration

            // Set after all other fields and translated between the two enum types by GetEditFlag
            // from the V79toV77 common namespace, so the result always carries the mapped source
            // flag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            // The returned object is the same one left in dest, so callers may use either.
            return dest;
        }

        // 文字列をboolに（空文字はfalse）
        private static bool ChengeBoolean(string strParam)
        {
            // A null string is not equal to "", so it reaches Convert.ToBoolean, which returns
            // false for null. Whitespace-only text is not "" and throws FormatException.
            if (strParam == "")
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }

        // 短縮先登録
        public static OldAddress.CAbbrCollection Convert(CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this applies no send-mode filter, so the result has one
            // entry per source entry and index i maps to index i.
            OldAddress.CAbbrCollection destList = new OldAddress.CAbbrCollection();
            foreach (NewAddress.CAbbr item in sourceList)
            {
                // Each element goes through the reflection-based overload, not ConvertItem, so the
                // two collection builders can fill different members.
                destList.Add(Convert(item));
            }

            return destList;
        }

        // 短縮先登録
        public static OldAddress.CAbbr Convert(NewAddress.CAbbr source)
        {
            // Always a new object, never an existing list element, so this path never overwrites
            // V77 data in place.
            OldAddress.CAbbr dest = new OldAddress.CAbbr();

            // Defaults are applied before the transfer, so anything the transfer does not write
            // keeps its default value.
            dest.SetDefault(true);
            object destObject = dest;
            // Transfer takes a ref object, so dest is passed through an object variable, with
            // copying done in FieldToProp mode.
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.FieldToProp);
            // Assigned after the transfer so the mapped edit flag replaces whatever the transfer
            // wrote to EditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
