/*
 * Converts V62 CAbbr address entries into V719 ones in three ways. CreateCollection builds a fresh
 * list, dropping entries whose send mode is Ifax, Fax or SipFax and converting the rest field by
 * field through ConvertItem. MoveCollection instead writes converted source entries over existing
 * destination entries flagged Modified or Appended, from a start index onward, and reports how
 * many it wrote. The two Convert overloads copy every entry with no send-mode filter, by resetting
 * a new V719 entry to defaults and transferring values by reflection. Every path ends by mapping
 * the V62 edit flag to its V719 counterpart through CCommon.GetEditFlag.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V62toV719.Address
{
    public class CAbbr
    {
        /// <summary>
        /// Output order follows sourceList with the skipped entries removed; an empty source gives
        /// an empty collection, and a null source throws when the foreach starts.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr source in sourceList)
            {
                // destItem is declared null inside the loop, so each ConvertItem call allocates a
                // fresh V719 entry instead of reusing the previous one.
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr destItem = null;

                if (IsEnableSendMode(source) == false)
                {
                    continue;
                }
                dest.Add(CAbbr.ConvertItem(source, ref destItem));
            }
            return dest;
        }

        /// <summary>
        /// Overwrites destination slots in place instead of adding. It first records, in order,
        /// each index from intStartIndex to the end whose EditFlag is Modified or Appended. It then
        /// converts each source entry flagged Modified, Appended or Deleted that has a supported
        /// send mode into the next recorded slot. Example: start 2 and five destination entries
        /// whose flags at 2, 3, 4 are Modified, another flag, Appended give slots {2, 4}. Sources
        /// Modified-with-Fax, Deleted, Appended, Modified skip the first, fill 2 and 4, then stop
        /// at the fourth, returning 2.
        /// </summary>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // updateIndex holds the recorded destination indices in scan order; intCountU is how
            // many are recorded and intCountS how many have been filled, so intCountS never
            // exceeds intCountU.
            int[] updateIndex = null;
            int intCountU = 0;
            int intCountS = 0;
            // When intStartIndex is past the last destination index, nothing is scanned and
            // 0 is returned.
            if (intStartIndex <= (destList.Count - 1))
            {
                // Only entries from intStartIndex on are candidates; earlier destination entries
                // are never overwritten.
                for (int intIndex = intStartIndex; intIndex <= (destList.Count - 1); intIndex++)
                {

                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag _switchVar = destList[intIndex].EditFlag;
                        if ((_switchVar == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified) || (_switchVar == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended))
                        {
                            {
                                // The array is regrown by one element per hit, with the earlier
                                // indices copied across, so its length equals intCountU once the
                                // counter is incremented.
                                int[] updateTemp = updateIndex;
                                updateIndex = new int[intCountU + 1];
                                if (updateTemp != null)
                                {
                                    System.Array.Copy(updateTemp, updateIndex, Math.Min((intCountU + 1), updateTemp.Length));
                                }
                            }
                            updateIndex[intCountU] = intIndex;
                            intCountU += 1;
                        }
                    }
                }
                // With no editable destination slot, sourceList is not read at all and 0 is
                // returned.
                if (intCountU > 0)
                {
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr source in sourceList)
                    {
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag _switchVar2 = source.EditFlag;
                            // Deleted source entries qualify too and are converted into a slot
                            // just like modified ones; entries with any other flag are ignored.
                            if ((_switchVar2 == DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified) || (_switchVar2 == DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended) || (_switchVar2 == DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted))
                            {
                                // The send-mode check comes before the slot check, so unsupported
                                // entries are skipped without using up a slot.
                                if (IsEnableSendMode(source) == false)
                                {
                                    continue;
                                }
                                // Once every collected slot is used, the remaining qualifying
                                // source entries are not written.
                                if (intCountS >= intCountU)
                                {
                                    break;
                                }
                                // destTemp is an existing non-null entry (its EditFlag was read
                                // during the scan), so ConvertItem fills it in place and the list
                                // keeps the same object at that index.
                                DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr destTemp = destList[updateIndex[intCountS]];
                                CAbbr.ConvertItem(source, ref destTemp);
                                intCountS += 1;
                            }
                        }
                    }
                }
            }
            return intCountS;
        }

        /// <summary>
        /// SendModeがサポートしていないものを判定する。
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr source)
        {
            // The type comes from WhatIsMySendMode on the V62 entry; only the three fax-family
            // values return false, and every other value passes.
            DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.SendModeType _type = source.WhatIsMySendMode();
            switch (_type)
            {
                case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.SendModeType.Ifax:
                case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.SendModeType.Fax:
                case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.SendModeType.SipFax:
                    //非サポート:スキップする
                    {
                        return false;
                    }
            }
            return true;
        }

        /// <summary>
        /// When dest is null, a new entry is created and handed back through the ref parameter as
        /// well as the return value; otherwise dest is updated in place. After ReferLicence, the
        /// code reads nested objects already held by dest (SendConfiguration, AddressInfo,
        /// FaxConfiguration and their children) and sets their members without null checks, so each
        /// must already exist on dest. A null source, or a null nested object in source, throws
        /// NullReferenceException.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr();
            }

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is the only nested object replaced with a new instance: UseReferLicence
            // is always "Level" and ReferGroupNo always "0", and only ReferPossibleLevel is read
            // from the source.
            dest.ReferLicence = new CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            CSendConfiguration sendConfig = dest.SendConfiguration;
            sendConfig.SendGroup = source.SendConfiguration.SendGroup;

            CNotificationMode notification = sendConfig.NotificationMode;
            notification.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            notification.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            CEmailInfo emailInfo = sendConfig.EmailInfo;
            emailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            emailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            sendConfig.TargetAddressType = source.SendConfiguration.TargetAddressType;

            CAddressInfo addressInfo = sendConfig.AddressInfo;
            addressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            addressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            CFtpServerMode ftpMode = addressInfo.FtpServerMode;
            ftpMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            ftpMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            ftpMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            ftpMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            ftpMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            ftpMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            ftpMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            ftpMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            CSmbMode smbMode = addressInfo.SmbMode;
            smbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            smbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            smbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            smbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            CBoxMode boxMode = addressInfo.BoxMode;
            boxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            boxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            addressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            addressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            addressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            CIPAddressFaxMode ipFaxMode = addressInfo.IPAddressFaxMode;
            ipFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            ipFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            CWebDavMode webDavMode = addressInfo.WebDavMode;
            webDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            webDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            webDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            webDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            webDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            webDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            webDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            addressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            addressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            addressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            addressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            addressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            addressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            addressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            CFaxConfiguration faxConfig = dest.FaxConfiguration;
            faxConfig.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            CFaxCommonMode faxCommon = faxConfig.FaxCommonMode;
            faxCommon.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            CCommLine commLine = faxCommon.CommLine;
            commLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            commLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            faxCommon.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            faxCommon.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            faxCommon.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            CInOutSide inOutSide = faxCommon.InOutSide;
            inOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            inOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            faxCommon.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            faxCommon.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            CFaxSendMode faxSend = faxConfig.FaxSendMode;
            faxSend.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            faxSend.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            faxSend.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            faxSend.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            faxSend.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            CTimer timer = faxSend.Timer;
            timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            CTimeAccessValue timeValue = timer.TimeAccessValue;
            timeValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            timeValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            faxSend.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            faxSend.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            CCapability capability = faxConfig.IfaxMode.Capability;
            capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            CResolutionCapability resolution = capability.ResolutionCapability;
            // The source resolution flags are strings and go through ChengeBoolean, whereas the
            // paper and compression flags below are assigned directly.
            resolution.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            resolution.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            resolution.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            resolution.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            resolution.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            CPaperCapability paper = capability.PaperCapability;
            paper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            paper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            paper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            CCompression compression = capability.Compression;
            compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The V62 and V719 EditFlag enums are separate types, so the flag is mapped by
            // CCommon.GetEditFlag instead of being assigned, and it is set after all data fields.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V62toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// An empty string gives false. Other text goes to Convert.ToBoolean, which accepts "True"
        /// or "False" in any letter case with surrounding white space, returns false for null, and
        /// throws FormatException for anything else, such as "1".
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            if (strParam == "")
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// Unlike CreateCollection, this keeps every entry, including Fax, Ifax and SipFax ones,
        /// and converts through the reflection overload rather than ConvertItem; order follows
        /// sourceList.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(CAbbr.Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// Starts from SetDefault(true), so any destination value the transfer does not reach keeps
        /// its default. CTransferByReflection.Transfer in PropToField mode then copies values from
        /// the source, and the edit flag is written afterwards so its mapped value is the one that
        /// remains.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr();
            dest.SetDefault(true);

            // Transfer takes its target as a ref object, so dest is passed through an object-typed
            // local, while the later lines keep using dest itself.
            object destObject = dest;
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.PropToField);

            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V62toV719.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
