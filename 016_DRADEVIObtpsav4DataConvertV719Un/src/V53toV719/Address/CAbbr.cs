// Written from the V53toV79 copy of this class in DataConvertV79 (020), read as V7.19.
using System;

using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V53toV719.Address
{
    /// <summary>
    /// Converts V53 address-book entries into V719 entries, either as new objects or by overwriting
    /// entries already in a destination collection.
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// Device充足分のコレクションを作る
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection sourceList)
        {
            // Builds a new V719 list with one converted entry for each V53 entry whose send mode
            // qualifies, in source order. The result can be shorter than sourceList, and an empty
            // source gives an empty list.
            CAbbrCollection destList = new CAbbrCollection();

            foreach (V53.Address.CAbbr source in sourceList)
            {
                // Reset to null on every pass so ConvertItem allocates a fresh V719 entry each time
                // instead of overwriting the previous one.
                V719.Address.CAbbr dest = null;

                // Entries whose send mode is NotRegistered are dropped here. This is the only
                // filter, so the V53 edit flag has no effect on which entries are kept.
                if (IsEnableSendMode(source))
                {
                    // ConvertItem returns the same object it stored in dest, and that object is
                    // what gets added.
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return destList;
        }

        /// <summary>
        /// AbbrListの有効値分のnewとModifyを実行して、有効件数を返します。
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        /// <returns></returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {
            //0ベース
            //Device充足分のみnewすると、sourceListのIndexがズレるケースが発生するので、
            //new/modifyの対象位置を格納しておく
            int[] arrAddIndex = null;
            // intAddCount counts the writable slots found in destList. intMoveCount counts the
            // source entries written into them and is the return value.
            int intAddCount = 0;
            int intMoveCount = 0;

            // The slot scan runs only when intStartIndex is not past the last index, so a start index
            // equal to the last index still scans that entry.
            if (intStartIndex <= destList.Count - 1)
            {
                // Collects the indices of destination entries flagged Appended or Modified, in
                // ascending order. Entries with any other flag are never overwritten.
                for (int intIndex = intStartIndex; intIndex <= destList.Count - 1; intIndex++)
                {
                    switch (destList[intIndex].EditFlag)
                    {
                        case CEnumDefine.EEditFlag.Appended:
                        case CEnumDefine.EEditFlag.Modified:
                            // Array.Resize on the initial null array creates a one-element array,
                            // and each later match grows it by one, so arrAddIndex ends up exactly
                            // intAddCount long.
                            Array.Resize(ref arrAddIndex, intAddCount + 1);
                            arrAddIndex[intAddCount] = intIndex;
                            intAddCount++;
                            break;
                    }
                }

                // When there are no writable slots, the source list is never read and 0 is
                // returned.
                if (intAddCount > 0)
                {
                    // Example: destList flags [Registered, Appended, Modified, Deleted] with
                    // intStartIndex 1 give slots {1, 2}. Source entries A (Registered), B
                    // (Deleted), C (Modified) and D (Registered), all with qualifying send modes,
                    // write A into destList[1] and C into destList[2]. D then meets the slot
                    // limit, and 2 is returned.
                    foreach (V53.Address.CAbbr source in sourceList)
                    {
                        if (intMoveCount >= intAddCount) break;
                        // Only V53 entries flagged Registered or Modified are moved. Entries with
                        // Appended, Deleted or other flags are skipped even when their send mode
                        // qualifies, and a skipped entry uses up no slot.
                        switch (source.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified:

                                if (IsEnableSendMode(source))
                                {
                                    // Eligible source entries beyond the collected slots are not
                                    // written.
                                    V719.Address.CAbbr dest = destList[arrAddIndex[intMoveCount]];
                                    // dest is non-null and refers to the object already held in
                                    // destList, so ConvertItem updates that entry in place and its
                                    // return value is not needed. destList itself is never
                                    // replaced, even though it is passed by ref.
                                    ConvertItem(source, ref dest);
                                    intMoveCount++;
                                }

                                break;
                        }
                    }
                }
            }

            // Returns the number of destination slots actually overwritten. This is at most the
            // number of Appended or Modified slots from intStartIndex onward, and 0 when
            // intStartIndex is past the last index.
            return intMoveCount;
        }

        /// <summary>
        /// 登録対象の送信モードかを判定します。
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        private static bool IsEnableSendMode(V53.Address.CAbbr source)
        {
            // Only the NotRegistered send mode rejects an entry. Every other value, including ones
            // not named here, counts as sendable.
            switch (source.WhatIsMySendMode())
            {
                case V53.Common.CEnumDefine.SendModeType.NotRegistered:
                    return false;
                default:
                    return true;
            }
        }

        /// <summary>
        /// 単属性変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static V719.Address.CAbbr ConvertItem(V53.Address.CAbbr source, ref V719.Address.CAbbr dest)
        {
            // A null dest means a new entry is created and handed back through the ref parameter.
            // A non-null dest is overwritten field by field, so the caller's existing object, and
            // any collection holding it, sees the changes.
            if (dest == null)
            {
                dest = new V719.Address.CAbbr();
            }

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is always replaced by a new object rather than updated. Any
            // reference-licence values already on an existing dest are therefore discarded, unlike
            // the other sections, which are updated in place.
            dest.ReferLicence = new CReferLicence();
            // V53ではReferGroupNoの概念が無いのでLevelにする
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            // With level-based reference, the group number is fixed at "0" for every converted
            // entry. Within ReferLicence, only the reference level comes from the source.
            dest.ReferLicence.ReferGroupNo = "0";

            // The nested settings objects are read from dest and not created, so the V719 CAbbr
            // must already hold non-null sub-objects for every section written below.
            CSendConfiguration destSendCfg = dest.SendConfiguration;
            var sourceSendCfg = source.SendConfiguration;
            // Sections are copied member by member because the V53 and V719 section objects are of
            // different types and cannot be assigned across.
            destSendCfg.SendGroup = sourceSendCfg.SendGroup;

            CNotificationMode destNotificationMode = destSendCfg.NotificationMode;
            var sourceNotificationMode = sourceSendCfg.NotificationMode;
            destNotificationMode.IsNotification = sourceNotificationMode.IsNotification;
            destNotificationMode.EmailMode.ToInfo = sourceNotificationMode.EmailMode.ToInfo;

            CEmailInfo destEmailInfo = destSendCfg.EmailInfo;
            var sourceEmailInfo = sourceSendCfg.EmailInfo;
            destEmailInfo.SubjectNo = sourceEmailInfo.SubjectNo;
            destEmailInfo.ContentsNo = sourceEmailInfo.ContentsNo;

            destSendCfg.TargetAddressType = sourceSendCfg.TargetAddressType;

            CAddressInfo destAddressInfo = destSendCfg.AddressInfo;
            var sourceAddressInfo = sourceSendCfg.AddressInfo;
            // The settings for every send mode (e-mail, FTP, SMB, box, fax, IP fax, WebDAV and so
            // on) are copied whatever SendMode the entry uses, so the sections of unused modes
            // carry over as well.
            destAddressInfo.SendMode = sourceAddressInfo.SendMode;
            destAddressInfo.EmailMode.ToInfo = sourceAddressInfo.EmailMode.ToInfo;

            CFtpServerMode destFtpServerMode = destAddressInfo.FtpServerMode;
            var sourceFtpServerMode = sourceAddressInfo.FtpServerMode;
            destFtpServerMode.User = sourceFtpServerMode.User;
            destFtpServerMode.Password = sourceFtpServerMode.Password;
            destFtpServerMode.Folder = sourceFtpServerMode.Folder;
            destFtpServerMode.Address = sourceFtpServerMode.Address;
            destFtpServerMode.PortNo = sourceFtpServerMode.PortNo;
            destFtpServerMode.IsProxy = sourceFtpServerMode.IsProxy;
            destFtpServerMode.IsAnonymous = sourceFtpServerMode.IsAnonymous;
            destFtpServerMode.IsPassive = sourceFtpServerMode.IsPassive;

            CSmbMode destSmbMode = destAddressInfo.SmbMode;
            var sourceSmbMode = sourceAddressInfo.SmbMode;
            destSmbMode.Host = sourceSmbMode.Host;
            destSmbMode.User = sourceSmbMode.User;
            destSmbMode.Password = sourceSmbMode.Password;
            destSmbMode.Folder = sourceSmbMode.Folder;

            CBoxMode destBoxMode = destAddressInfo.BoxMode;
            var sourceBoxMode = sourceAddressInfo.BoxMode;
            destBoxMode.Name = sourceBoxMode.Name;
            destBoxMode.BoxID = sourceBoxMode.BoxID;

            destAddressInfo.FaxMode.PhoneNumber = sourceAddressInfo.FaxMode.PhoneNumber;
            destAddressInfo.IfaxMode.ToInfo = sourceAddressInfo.IfaxMode.ToInfo;
            destAddressInfo.SipFaxMode.PhoneNumber = sourceAddressInfo.SipFaxMode.PhoneNumber;

            CIPAddressFaxMode destIPAddressFaxMode = destAddressInfo.IPAddressFaxMode;
            var sourceIPAddressFaxMode = sourceAddressInfo.IPAddressFaxMode;
            destIPAddressFaxMode.Host = sourceIPAddressFaxMode.Host;
            destIPAddressFaxMode.PortNo = sourceIPAddressFaxMode.PortNo;

            CWebDavMode destWebDavMode = destAddressInfo.WebDavMode;
            var sourceWebDavMode = sourceAddressInfo.WebDavMode;
            destWebDavMode.Address = sourceWebDavMode.Address;
            destWebDavMode.Folder = sourceWebDavMode.Folder;
            destWebDavMode.IsProxy = sourceWebDavMode.IsProxy;
            destWebDavMode.IsSsl = sourceWebDavMode.IsSsl;
            destWebDavMode.Password = sourceWebDavMode.Password;
            destWebDavMode.PortNo = sourceWebDavMode.PortNo;
            destWebDavMode.User = sourceWebDavMode.User;

            destAddressInfo.AbbrNo = sourceAddressInfo.AbbrNo;
            destAddressInfo.GroupAbbrNo = sourceAddressInfo.GroupAbbrNo;
            destAddressInfo.SmimeSetting.AddressNo = sourceAddressInfo.SmimeSetting.AddressNo;
            destAddressInfo.SmimeSetting.AddressType = sourceAddressInfo.SmimeSetting.AddressType;
            destAddressInfo.SmimeSetting.CertSize = sourceAddressInfo.SmimeSetting.CertSize;
            destAddressInfo.SmimeSetting.CertData = sourceAddressInfo.SmimeSetting.CertData;
            destAddressInfo.SmimeData = sourceAddressInfo.SmimeData;

            CFaxConfiguration destFxCfg = dest.FaxConfiguration;
            // Only the listed fields are copied; any other V719 field keeps its default value, or
            // its previous value when an existing entry is updated.
            var sourceFxCfg = source.FaxConfiguration;
            destFxCfg.NetworkFaxMode.Model = sourceFxCfg.NetworkFaxMode.Model;

            CFaxCommonMode destFaxCommonMode = destFxCfg.FaxCommonMode;
            var sourceFaxCommonMode = sourceFxCfg.FaxCommonMode;
            destFaxCommonMode.FaxCapability = sourceFaxCommonMode.FaxCapability;

            CCommLine destCommLine = destFaxCommonMode.CommLine;
            var sourceCommLine = sourceFaxCommonMode.CommLine;
            destCommLine.IsAutoInfo = sourceCommLine.IsAutoInfo;
            destCommLine.Line = sourceCommLine.Line;

            destFaxCommonMode.IsOverseas = sourceFaxCommonMode.IsOverseas;
            destFaxCommonMode.IsEcmOFF = sourceFaxCommonMode.IsEcmOFF;
            destFaxCommonMode.IsV34ModemOFF = sourceFaxCommonMode.IsV34ModemOFF;

            CInOutSide destInOutSide = destFaxCommonMode.InOutSide;
            var sourceInOutSide = sourceFaxCommonMode.InOutSide;
            destInOutSide.Enable = sourceInOutSide.Enable;
            destInOutSide.Side = sourceInOutSide.Side;

            destFaxCommonMode.NumberOfOriginal = sourceFaxCommonMode.NumberOfOriginal;
            destFaxCommonMode.IsCheck = sourceFaxCommonMode.IsCheck;

            CFaxSendMode destFaxSendMode = destFxCfg.FaxSendMode;
            var sourceFaxSendMode = sourceFxCfg.FaxSendMode;
            destFaxSendMode.IsQuickSend = sourceFaxSendMode.IsQuickSend;
            destFaxSendMode.IsPasswordSend = sourceFaxSendMode.IsPasswordSend;
            destFaxSendMode.IsPollingSend = sourceFaxSendMode.IsPollingSend;
            destFaxSendMode.IsFCode = sourceFaxSendMode.IsFCode;
            destFaxSendMode.IdSend = sourceFaxSendMode.IdSend;

            CTimer destFaxSendModeTimer = destFaxSendMode.Timer;
            var sourceFaxSendModeTimer = sourceFaxSendMode.Timer;
            destFaxSendModeTimer.IsEnable = sourceFaxSendModeTimer.IsEnable;

            CTimeAccessValue destTimeAccessValue = destFaxSendModeTimer.TimeAccessValue;
            var sourceTimeAccessValue = sourceFaxSendModeTimer.TimeAccessValue;
            destTimeAccessValue.Hour = sourceTimeAccessValue.Hour;
            destTimeAccessValue.Minute = sourceTimeAccessValue.Minute;

            destFaxSendMode.TxSUB = sourceFaxSendMode.TxSUB;
            destFaxSendMode.TxPWD = sourceFaxSendMode.TxPWD;

            CCapability destIfaxModeCapability = destFxCfg.IfaxMode.Capability;
            var sourceIfaxModeCapability = sourceFxCfg.IfaxMode.Capability;
            destIfaxModeCapability.IfaxCapability = sourceIfaxModeCapability.IfaxCapability;

            CResolutionCapability destResolutionCapability = destIfaxModeCapability.ResolutionCapability;
            var sourceResolutionCapability = sourceIfaxModeCapability.ResolutionCapability;
            // The V53 resolution flags are strings, while V719 stores them as bool.
            destResolutionCapability.IsResol200_100 = ChengeBoolean(sourceResolutionCapability.Resol200_100);
            destResolutionCapability.IsResol200_200 = ChengeBoolean(sourceResolutionCapability.Resol200_200);
            destResolutionCapability.IsResol300_300 = ChengeBoolean(sourceResolutionCapability.Resol300_300);
            destResolutionCapability.IsResol400_400 = ChengeBoolean(sourceResolutionCapability.Resol400_400);
            destResolutionCapability.IsResol600_600 = ChengeBoolean(sourceResolutionCapability.Resol600_600);

            CPaperCapability destPaperCapability = destIfaxModeCapability.PaperCapability;
            var sourcePaperCapability = sourceIfaxModeCapability.PaperCapability;
            destPaperCapability.IsFaxOriginalWidth1 = sourcePaperCapability.IsFaxOriginalWidth1;
            destPaperCapability.IsFaxOriginalWidth2 = sourcePaperCapability.IsFaxOriginalWidth2;
            destPaperCapability.IsFaxOriginalWidth3 = sourcePaperCapability.IsFaxOriginalWidth3;

            CCompression destCompression = destIfaxModeCapability.Compression;
            var sourceCompression = sourceIfaxModeCapability.Compression;
            destCompression.IsMh = sourceCompression.IsMh;
            destCompression.IsMr = sourceCompression.IsMr;
            destCompression.IsMmr = sourceCompression.IsMmr;
            destCompression.IsJbig = sourceCompression.IsJbig;

            // The edit flag is set after all data fields, so the V719 entry takes the state mapped
            // from the V53 entry; for example, Modified stays Modified. A V53 flag with no mapping
            // gives the V719 enum's zero value.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// 空文字はfalse、それ以外はboolに変換(ファクス解像度能力で使用)
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        private static bool ChengeBoolean(string strParam)
        {
            // Only the exact empty string is special-cased. Strings made only of whitespace go on
            // to Convert.ToBoolean.
            if (strParam == "")
            {
                return false;
            }
            // Convert.ToBoolean accepts "True" or "False" in any letter case, with surrounding
            // whitespace allowed, and returns false for null. It throws FormatException for
            // anything else, such as "1" or "yes".
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// 単属性列の変換
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static CAbbrCollection Convert(V53.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this applies no send-mode filter, so the result always has
            // one entry per source entry, in the same order.
            CAbbrCollection destList = new CAbbrCollection();

            foreach (V53.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// 単属性の変換
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static V719.Address.CAbbr Convert(V53.Address.CAbbr source)
        {
            // This path fills the new entry through CTransferByReflection rather than the explicit
            // assignments used by ConvertItem.
            V719.Address.CAbbr dest = new V719.Address.CAbbr();
            // SetDefault(true) runs before the transfer, so any member the transfer does not write
            // keeps the value SetDefault leaves.
            dest.SetDefault(true);

            // Transfer takes its target as a ref object, so the entry is passed through an object
            // variable. Afterwards the method returns dest, not work.
            object work = dest;
            CTransferByReflection.Transfer(source, ref work, CTransferByReflection.CopyMethod.PropToField);
            // EditFlag is assigned after the transfer, so the mapped V719 value replaces whatever
            // the transfer put there.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            
            return dest;
        }
    }
}
