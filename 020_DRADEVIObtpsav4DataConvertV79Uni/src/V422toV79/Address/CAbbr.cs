/*
 * Converts V422 address-book entries into V79 entries by two separate routes. CreateCollection and
 * ConvertItem copy fields explicitly and drop entries whose send mode is NotRegistered. Convert
 * uses SetDefault plus a reflection transfer and keeps every entry. MoveCollection reuses existing
 * destination entries flagged Modified or Deleted: it overwrites them in order with qualifying
 * source entries through ConvertItem. ConvertItem writes into the object it is given, so all
 * nested parameter objects on that object must already exist, and its EditFlag is mapped last.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V422toV79.Address
{
    /// <summary>
    /// CAbbr
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// CreateCollection
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DataObjectV79.Device.Address.CAbbrCollection CreateCollection(DataObjectV422.Device.Address.CAbbrCollection sourceList)
        {
            // Order is kept and entries rejected by IsEnableSendMode are skipped, so the result
            // can be shorter than the source. An empty source gives an empty collection.
            DataObjectV79.Device.Address.CAbbrCollection oDest = new DataObjectV79.Device.Address.CAbbrCollection();
            
            foreach (DataObjectV422.Device.Address.CAbbr oSrc in sourceList)
            {
                if (IsEnableSendMode(oSrc))
                {
                    // Passing null makes ConvertItem allocate a new V79 entry for every accepted
                    // source entry.
                    DataObjectV79.Device.Address.CAbbr oDestItem = null;
                    oDest.Add(ConvertItem(oSrc, ref oDestItem));
                }
            }
            return oDest;
        }

        /// <summary>
        /// Returns how many source entries were written into existing destination slots. The
        /// destination collection is never resized or reassigned, and its items are changed in
        /// place. Example: start 1, destination flags [Deleted, Modified, Registered, Deleted,
        /// Modified] give slots 1, 3 and 4; four qualifying source entries fill those three slots
        /// in order, and the method returns 3.
        /// </summary>
        public static int MoveCollection(
            DataObjectV422.Device.Address.CAbbrCollection sourceList,
            ref DataObjectV79.Device.Address.CAbbrCollection destList,
            int intStartIndex)
        {
            // targetIndexes holds, in ascending order, the destination indexes that may be
            // overwritten, and targetCount is its length.
            int[] targetIndexes = null;
            int targetCount = 0;
            int movedCount = 0;

            DataObjectV79.Device.Address.CAbbrCollection oDestList = destList;
            // Nothing is moved when intStartIndex is beyond the last index. For example, with 5
            // entries, a start of 5 or more returns 0, while a start of 4 still reuses entry 4 if
            // it is flagged Update.
            if (intStartIndex <= (oDestList.Count - 1))
            {
                // Index 0 up to intStartIndex-1 is never considered, even when flagged Modified or
                // Deleted.
                for (int k = intStartIndex; k <= (oDestList.Count - 1); k++)
                {
                    DataObjectV79.Device.Common.CEnumDefine.EEditFlag editFlag = oDestList[k].EditFlag;
                    if ((editFlag == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified) || (editFlag == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted))
                    {
                        // The array grows by one slot on each match: a new array one longer is
                        // made and the earlier indexes are copied in. Math.Min always yields
                        // oldIndexes.Length here, because the old array's length equals
                        // targetCount.
                        int[] oldIndexes = targetIndexes;
                        targetIndexes = new int[targetCount + 1];
                        if (oldIndexes != null)
                        {
                            Array.Copy(oldIndexes, targetIndexes, Math.Min(targetCount + 1, oldIndexes.Length));
                        }
                        targetIndexes[targetCount] = k;
                        targetCount++;
                    }
                }
                // When no slot is flagged, the source is not read and 0 is returned.
                if (targetCount > 0)
                {
                    foreach (DataObjectV422.Device.Address.CAbbr oSrc in sourceList)
                    {
                        // Source entries with any other flag, or with a NotRegistered send mode,
                        // are passed over without using up a slot.
                        DataObjectV422.Device.Common.CEnumDefine.EEditFlag srcEditFlag = oSrc.EditFlag;
                        if ((((srcEditFlag == DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered) || (srcEditFlag == DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended)) || (srcEditFlag == DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted)) && IsEnableSendMode(oSrc))
                        {
                            // Once every slot found has been used, the remaining source entries
                            // are not moved.
                            if (movedCount >= targetCount)
                            {
                                break;
                            }
                            // ConvertItem receives the existing object, so the slot keeps its
                            // identity. Its fields are overwritten, its ReferLicence is replaced
                            // and its EditFlag becomes the mapped source flag. Fields ConvertItem
                            // does not assign keep their old values.
                            DataObjectV79.Device.Address.CAbbr oDestItem = oDestList[targetIndexes[movedCount]];
                            ConvertItem(oSrc, ref oDestItem);
                            movedCount++;
                        }
                    }
                }
            }
            return movedCount;
        }


        /// <summary>
        /// Returns false only when WhatIsMySendMode gives NotRegistered; any other send mode yields
        /// true.
        /// </summary>
        private static bool IsEnableSendMode(DataObjectV422.Device.Address.CAbbr source)
        {
            DataObjectV422.Device.Common.CEnumDefine.SendModeType type = source.WhatIsMySendMode();
            if (type == DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }
            else if (type == DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }
            else if (type == DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }
            else
            {
                return true;
            }
        }


        /// <summary>
        /// ConvertItem
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DataObjectV79.Device.Address.CAbbr ConvertItem(
            DataObjectV422.Device.Address.CAbbr source,
            ref DataObjectV79.Device.Address.CAbbr dest)
        {
            // When dest is null, a new V79 entry is created and stored back through ref, so the
            // caller's variable and the return value are the same object.
            if (dest == null)
            {
                dest = new DataObjectV79.Device.Address.CAbbr();
            }

            // Address
            DataObjectV79.Device.Address.CAbbr oDest = dest;
            oDest.AbbrNo = source.AbbrNo;
            oDest.Name = source.Name;
            oDest.SearchKey = source.SearchKey;
            oDest.IsWellUse = source.IsWellUse;
            oDest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence
            oDest.ReferLicence = new DataObjectV79.Device.Address.Parameter.CReferLicence();
            // UseReferLicence is always "Level" and ReferGroupNo always "0", whatever the source
            // holds; only ReferPossibleLevel comes from the source.
            oDest.ReferLicence.UseReferLicence = "Level";
            oDest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            oDest.ReferLicence.ReferGroupNo = "0";

            // SendConfiguration
            DataObjectV79.Device.Address.Parameter.CSendConfiguration oSendConfigration = oDest.SendConfiguration;

            // SendGroup
            oSendConfigration.SendGroup = source.SendConfiguration.SendGroup;

            // NotificationMode
            DataObjectV79.Device.Address.Parameter.CNotificationMode oNotificationMode = oSendConfigration.NotificationMode;
            // Only IsNotification and the EmailMode ToInfo are carried over for notification.
            oNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            oNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            // EmailInfo
            DataObjectV79.Device.Address.Parameter.CEmailInfo oEmailInfo = oSendConfigration.EmailInfo;
            oEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            oEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            // TargetAddressType
            oSendConfigration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // AddressInfo
            DataObjectV79.Device.Address.Parameter.CAddressInfo oAddressInfo = oSendConfigration.AddressInfo;
            // AddressInfo keeps one sub-object per send mode, and all of them are filled below
            // whichever SendMode is chosen.
            oAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            oAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // FtpServerMode
            DataObjectV79.Device.Address.Parameter.CFtpServerMode oFtpServerMode = oAddressInfo.FtpServerMode;
            oFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            oFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            oFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            oFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            oFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            oFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            oFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            oFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            // SmbMode
            DataObjectV79.Device.Address.Parameter.CSmbMode oSmbMode = oAddressInfo.SmbMode;
            oSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            oSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            oSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            oSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            // BoxMode
            DataObjectV79.Device.Address.Parameter.CBoxMode oBoxMode = oAddressInfo.BoxMode;
            oBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            oBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            // FaxMode
            oAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            // IfaxMode
            oAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            // SipFaxMode
            oAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            // IPAddressFaxMode
            DataObjectV79.Device.Address.Parameter.CIPAddressFaxMode oIPAddressFaxMode = oAddressInfo.IPAddressFaxMode;
            oIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            oIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            // WebDavMode
            DataObjectV79.Device.Address.Parameter.CWebDavMode oWebDavMode = oAddressInfo.WebDavMode;
            oWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            oWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            oWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            oWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            oWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            oWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            oWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // AbbrNo
            oAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;

            // GroupAbbrNo
            oAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            // SmimeSetting
            oAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            oAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            oAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            oAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            // SmimeData
            oAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // FaxConfiguration
            DataObjectV79.Device.Address.Parameter.CFaxConfiguration oFaxConfiguration = oDest.FaxConfiguration;

            // NetworkFaxMode
            oFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            // FaxCommonMode
            DataObjectV79.Device.Address.Parameter.CFaxCommonMode oFaxCommonMode = oFaxConfiguration.FaxCommonMode;
            oFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            // CommLine
            DataObjectV79.Device.Address.Parameter.CCommLine oCommLine = oFaxCommonMode.CommLine;
            oCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            oCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            // IsOverseas
            oFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;

            // IsEcmOFF
            oFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;

            // IsV34ModemOFF
            oFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            // InOutSide
            DataObjectV79.Device.Address.Parameter.CInOutSide oInOutSide = oFaxCommonMode.InOutSide;
            oInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            oInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            // NumberOfOriginal
            oFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;

            // IsCheck
            oFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            // FaxSendMode
            DataObjectV79.Device.Address.Parameter.CFaxSendMode oFaxSendMode = oFaxConfiguration.FaxSendMode;
            oFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            oFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            oFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            oFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            oFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            // Timer
            DataObjectV79.Device.Address.Parameter.CTimer oTimer = oFaxSendMode.Timer;
            oTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            // TimeAccessValue
            DataObjectV79.Device.Address.Parameter.CTimeAccessValue oTimeAccessValue = oTimer.TimeAccessValue;
            oTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            oTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            // TxSUB
            oFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;

            // TxPWD
            oFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            // IfaxMode
            DataObjectV79.Device.Address.Parameter.CCapability oIfaxMode = oFaxConfiguration.IfaxMode.Capability;

            // IfaxCapability
            oIfaxMode.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            // ResolutionCapability
            DataObjectV79.Device.Address.Parameter.CResolutionCapability oResolution = oIfaxMode.ResolutionCapability;
            // Each of the five resolution values is a string in V422 and becomes a bool through
            // ChengeBoolean. For example "True" gives true and "" gives false.
            oResolution.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100); //V34は文字列でV40,V422はbool値で持つため変換処理追加
            oResolution.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            oResolution.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            oResolution.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            oResolution.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            // PaperCapability
            DataObjectV79.Device.Address.Parameter.CPaperCapability oPaper = oIfaxMode.PaperCapability;
            oPaper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            oPaper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            oPaper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            // Compression
            DataObjectV79.Device.Address.Parameter.CCompression oCompression = oIfaxMode.Compression;
            oCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            oCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            oCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            oCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // EditFlag is set after all other fields, mapped from the V422 enum to the V79 enum by
            // GetEditFlag.
            oDest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// ChanegeBoolean
        /// 文字列をBool値に変換する処理(V34からV40へ情報を引き継ぐときEmailpluginの不具合で文字列を受けとっていた)
        /// </summary>
        /// <param name="strParam">bool値の文字列</param>
        /// <returns>bool値、空文字の場合はfalse</returns>
        private static bool ChengeBoolean(String strParam)
        {
            // Only the exact empty string short-cuts to false. Other text goes to
            // Convert.ToBoolean, which accepts "true" or "false" in any case, returns false for
            // null and throws FormatException for text such as "1" or "yes".
            if (strParam == "")
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }


        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DataObjectV79.Device.Address.CAbbrCollection Convert(DataObjectV422.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, no send-mode filter is applied: every source entry is
            // converted in order, and an empty source gives an empty collection.
            DataObjectV79.Device.Address.CAbbrCollection oDest = new DataObjectV79.Device.Address.CAbbrCollection();
            foreach (DataObjectV422.Device.Address.CAbbr oSrc in sourceList)
            {
                oDest.Add(Convert(oSrc));
            }

            return oDest;
        }

        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV79.Device.Address.CAbbr Convert(DataObjectV422.Device.Address.CAbbr source)
        {
            DataObjectV79.Device.Address.CAbbr dest = new DataObjectV79.Device.Address.CAbbr();

            // SetDefault(true) runs first, so any field the reflection transfer does not reach
            // keeps its default value.
            dest.SetDefault(true);

            // The transfer takes its target by ref as object, and a ref argument must have exactly
            // that type, so the entry is held in an object variable; it still refers to dest.
            object tmpDest = dest;

            CTransferByReflection.Transfer(source, ref tmpDest, CTransferByReflection.CopyMethod.PropToField);

            // EditFlag is set after the transfer, so the mapped value replaces anything the
            // reflection pass wrote there.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
