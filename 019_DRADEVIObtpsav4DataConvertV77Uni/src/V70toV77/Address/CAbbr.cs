/*
 * Converts address-book entries from the V7.0 object model to V7.7. CreateCollection builds a
 * fresh list, keeping only entries whose send mode is neither None nor NotRegistered, and maps
 * each one field by field through ConvertItem. MoveCollection instead writes source entries into
 * destination slots already flagged Appended or Modified, pairing them in order. ConvertItem
 * serves both paths: it creates the destination object only when given null and otherwise
 * overwrites the one passed in. The older Convert overloads keep every entry and copy by
 * reflection rather than field by field.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V70toV77.Common;
using SourceAddress = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address;
using SourceCommon = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common;
using DestAddress = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;
using DestCommon = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V70toV77.Address
{
    #region CAbbr
    public class CAbbr
    {
        #region Method	- 	Public

        /// <summary>
        /// A null sourceList makes the foreach throw, and an empty one yields an empty list. Source
        /// order is kept among the entries that pass the send-mode filter, so positions in the
        /// result can differ from positions in the source.
        /// </summary>
        public static DestAddress.CAbbrCollection CreateCollection(SourceAddress.CAbbrCollection sourceList)
        {
            //戻り値用のオブジェクト
            DestAddress.CAbbrCollection destList = new DestAddress.CAbbrCollection();

            //1ループにつき1セットコピーする
            foreach (SourceAddress.CAbbr source in sourceList)
            {
                //送信モードが存在しないものを除いて、転送を行う
                if (IsEnableSendMode(source))
                {
                    // dest is reset to null for each entry so ConvertItem allocates a separate new
                    // object every time instead of overwriting the previous one.
                    DestAddress.CAbbr dest = null;
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return destList;
        }
        /// <summary>
        /// Returns how many destination slots were overwritten. Slots from intStartIndex on whose
        /// flag is Appended or Modified are collected in ascending order, then each qualifying
        /// source entry fills the next collected slot. Example: with five dest entries,
        /// intStartIndex 2, Appended at 2, another flag at 3 and Modified at 4, the slots are [2,
        /// 4]; if three source entries qualify, the first two go into dest[2] and dest[4], the
        /// third is ignored, and 2 is returned.
        /// </summary>
        public static int MoveCollection(SourceAddress.CAbbrCollection sourceList, ref DestAddress.CAbbrCollection destList, int intStartIndex)
        {
            // Grown by one element per matching slot through Array.Resize, which also allocates
            // the array on the first match while it is still null.
            int[] intDestIndex = null;
            // intIndex counts collected slots; intConvert counts slots already filled and becomes
            // the return value.
            int intIndex = 0;
            int intConvert = 0;
            // Nothing is done unless at least one entry sits from intStartIndex on.
            if (intStartIndex <= destList.Count - 1)
            {
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case DestCommon.CEnumDefine.EEditFlag.Appended:
                        case DestCommon.CEnumDefine.EEditFlag.Modified:
                            Array.Resize(ref intDestIndex, intIndex + 1);
                            intDestIndex[intIndex] = i;
                            intIndex++;

                            break;
                        default:
                            //処理しない
                            break;
                    }
                }

                // With no Appended or Modified slot the source list is not walked at all and 0 is
                // returned.
                if (intIndex > 0)
                {
                    foreach (SourceAddress.CAbbr source in sourceList)
                    {
                        switch (source.EditFlag)
                        {
                            // Source entries with any other edit flag are passed over and do not
                            // use up a slot.
                            case SourceCommon.CEnumDefine.EEditFlag.Registered:
                            case SourceCommon.CEnumDefine.EEditFlag.Appended:
                            case SourceCommon.CEnumDefine.EEditFlag.Modified:
                                // The intConvert < intIndex check stops writing once every
                                // collected slot is used; the loop still runs over the rest of the
                                // source without effect.
                                if (IsEnableSendMode(source) && intConvert < intIndex)
                                {
                                    //転送処理
                                    DestAddress.CAbbr dest = destList[intDestIndex[intConvert]];
                                    // dest is the existing list element, so ConvertItem changes it
                                    // in place and its return value is not needed; the element's
                                    // EditFlag is replaced by the source entry's mapped flag.
                                    ConvertItem(source, ref dest);
                                    intConvert++;
                                }
                                break;
                            default:
                                //処理しない
                                break;
                        }
                    }
                }
            }
            return intConvert;
        }

        //送信モードが存在しているか確認
        static bool IsEnableSendMode(SourceAddress.CAbbr source)
        {
            // Only None and NotRegistered count as having no send mode; any other value of the
            // enum lets the entry through.
            switch (source.WhatIsMySendMode())
            {
                // 無効
                case SourceCommon.CEnumDefine.SendModeType.None:
                case SourceCommon.CEnumDefine.SendModeType.NotRegistered:
                    return false;

                default:
                    return true;
            }
        }

        /// <summary>
        /// 宛先データの変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DestAddress.CAbbr ConvertItem(SourceAddress.CAbbr source, ref DestAddress.CAbbr dest)
        {
            // Only a null dest is replaced; a non-null dest is updated in place, so any of its
            // fields not written below keep their previous values.
            if (dest == null)
            {
                dest = new DestAddress.CAbbr();
            }

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is always replaced with a new object: the use mode is fixed to "Level"
            // and the group number to "0", and only the possible level comes from the source, so
            // the source's own use mode and group number are dropped.
            dest.ReferLicence = new DestAddress.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            // From here on the nested objects of dest are read, not created, so SendConfiguration,
            // FaxConfiguration and their children must already be non-null on dest, whether it
            // came from the caller or from the constructor above.
            var destSendConfiguration = dest.SendConfiguration;
            destSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            //邮件选项
            var destNotificationMode = destSendConfiguration.NotificationMode;
            destNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            var destEmailInfo = destSendConfiguration.EmailInfo;
            destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            destSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            //addressInfo
            var destAddressInfo = destSendConfiguration.AddressInfo;
            destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            //emailMode
            destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            //ftpServerMode
            var destFtpServerMode = destAddressInfo.FtpServerMode;
            destFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            //smbMode
            var destSmbMode = destAddressInfo.SmbMode;
            destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            //boxMode
            var destBoxMode = destAddressInfo.BoxMode;
            destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            //faxMode
            destAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            //ifaxMode
            destAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            //sipFaxMode
            destAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            //IPAddressFaxMode
            var destIPAddressFaxMode = destAddressInfo.IPAddressFaxMode;
            destIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            //webDavMode
            var destWebDavMode = destAddressInfo.WebDavMode;
            destWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            //smimeSetting
            destAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            destAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            destAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;


            //FAX配置
            var destFaxConfiguration = dest.FaxConfiguration;

            //NetworkFaxMode
            var destNetworkFaxMode = destFaxConfiguration.NetworkFaxMode;
            destNetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            //FaxCommonMode
            var destFaxCommonMode = destFaxConfiguration.FaxCommonMode;
            destFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            //CommLine
            var destCommLine = destFaxCommonMode.CommLine;
            destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            destFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            destFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            destFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            //InOutSide
            var destInOutSide = destFaxCommonMode.InOutSide;
            destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            destFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            destFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            //FaxSendMode
            var destFaxSendMode = destFaxConfiguration.FaxSendMode;
            destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            //Timer
            var destTimer = destFaxSendMode.Timer;
            destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            //TimeAccessValue
            var destTimeAccessValue = destTimer.TimeAccessValue;
            destTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            destTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            //Ifax
            var destCapability = destFaxConfiguration.IfaxMode.Capability;
            destCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            //ResolutionCapability
            var destResolutionCapability = destCapability.ResolutionCapability;
            // The source holds these resolution flags as strings; ChengeBoolean maps an empty
            // string to false and parses anything else.
            destResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            //PaperCapability
            var destPaperCapability = destCapability.PaperCapability;
            destPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            //Compression
            var destCompression = destCapability.Compression;
            destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The edit flag is written last and mapped through CCommon.GetEditFlag because the
            // source and destination flags are different enum types.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        
        /// <summary>
        /// 将值转换为bool类型
        /// </summary>
        /// <param name="strParam"></param>
        private static bool ChengeBoolean(string strParam)
        {
            // Examples: "" gives false, "True" or "false" parse regardless of case, a null string
            // gives false under Convert.ToBoolean's rules, and other text such as "1" throws
            // FormatException, which aborts the whole item conversion.
            if(strParam == "")
            {
                return false;
            }
            else
            {
                return System.Convert.ToBoolean(strParam);
            }
        }
        #endregion

        #region 变更前代码
        /// <summary>
        /// 宛先ｖ70版本转ｖ77版本（fw70会返回全宛先）
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DestAddress.CAbbrCollection Convert(SourceAddress.CAbbrCollection sourceList)
        {
            DestAddress.CAbbrCollection destList = new DestAddress.CAbbrCollection();
            foreach (SourceAddress.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// 宛先ｖ70版本转ｖ77版本（单一宛先）
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DestAddress.CAbbr Convert(SourceAddress.CAbbr source)
        {
            DestAddress.CAbbr dest = new DestAddress.CAbbr();
            // Defaults are applied before the reflection copy, so any dest field the copy does not
            // reach keeps the value SetDefault gave it.
            dest.SetDefault(true);
            object interfaceDest = dest;

            CTransferByReflection.Transfer(source, ref interfaceDest, CTransferByReflection.CopyMethod.PropToField);

            //namespace is not same
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion
    }
    #endregion
}
