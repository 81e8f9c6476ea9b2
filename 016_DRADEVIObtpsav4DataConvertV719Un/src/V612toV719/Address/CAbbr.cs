/*
 * Converts V612 abbreviation (address) entries into V719 ones along two paths. CreateCollection
 * and MoveCollection drop entries whose send mode is Box, SipFax or IPAddressFax and map fields by
 * hand through ConvertItem, which either fills a new object or overwrites an existing one.
 * MoveCollection uses that overwrite to reuse free slots in an existing V719 list. The Convert
 * overloads keep every entry and copy members by reflection onto a defaulted object. Every path
 * finishes by mapping the edit flag through CCommon.GetEditFlag.
 */
using System;
using System.Linq;

using DRADEVIO.bt.psa.v4.DataObjectV719;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;
using V612 = DRADEVIO.bt.psa.v4.DataObjectV612;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V612toV719.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V612toV719.Address
{
    /// <summary>
    /// CAbbrClass
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// CreateCollection
        /// </summary>
        /// <param name="sourceList">source list</param>
        /// <returns>converted abbreviation collection</returns>
        public static V719.Device.Address.CAbbrCollection CreateCollection(V612.Device.Address.CAbbrCollection sourceList)
        {
            // Source order is kept, but filtered entries leave no gap: for three sources whose
            // send modes are Box followed by two modes that are not excluded, the result holds two
            // entries. A null sourceList makes the foreach throw.
            V719.Device.Address.CAbbrCollection destList = new V719.Device.Address.CAbbrCollection();
            foreach (V612.Device.Address.CAbbr source in sourceList)
            {
                // Reset to null on every pass so that ConvertItem allocates a new object. Without
                // the reset, the ref would carry the previous entry back in, and the same instance
                // would be overwritten and added again.
                V719.Device.Address.CAbbr dest = null;
                if (IsEnableSendMode(source))
                {
                    // ConvertItem returns the object it just created, so this adds the new entry.
                    destList.Add(ConvertItem(source, ref dest));
                }
            }
            return destList;
        }

        /// <summary>
        /// MoveCollection
        /// </summary>
        /// <param name="sourceList">source list</param>
        /// <param name="destList">dest list</param>
        /// <param name="intStartIndex">index of start</param>
        /// <returns>move collection result</returns>
        public static int MoveCollection(V612.Device.Address.CAbbrCollection sourceList, ref V719.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // intAddNewIndex lists the dest positions, from intStartIndex on, whose edit flag is
            // Appended or Registered. intCountNewItem is its length, and intCopyCounter counts how
            // many of those positions have been overwritten.
            int[] intAddNewIndex = null;
            int intCountNewItem = 0;
            int intCopyCounter = 0;

            // dest list check
            V719.Device.Address.CAbbrCollection dest = destList;
            // Only runs when intStartIndex is at or below the last index, so a start index past the
            // last slot, or an empty dest list, moves nothing and returns 0.
            if (intStartIndex <= dest.Count - 1)
            {
                // target condition check for dest list
                for (int i = intStartIndex; i <= dest.Count - 1; i++)
                {
                    // Every dest entry from intStartIndex to the end is read, so none of them may
                    // be null.
                    V719.Device.Common.CEnumDefine.EEditFlag eEditFlag = dest[i].EditFlag;
                    if (eEditFlag == V719.Device.Common.CEnumDefine.EEditFlag.Appended
                        || eEditFlag == V719.Device.Common.CEnumDefine.EEditFlag.Registered)
                    {
                        // The index array grows by one per match: the old array is copied into a
                        // new one. Math.Min always resolves to the old length here, so every
                        // earlier index is kept. Example: with slots 4 and 7 found, the old array
                        // has length 2 and the new one length 3; both indexes are copied and the
                        // new index goes into position 2.
                        int[] intTemp = intAddNewIndex;
                        intAddNewIndex = new int[intCountNewItem + 1];
                        if (intTemp != null)
                        {
                            System.Array.Copy(intTemp, intAddNewIndex, Math.Min(intCountNewItem + 1, intTemp.Length));
                        }
                        intAddNewIndex[intCountNewItem] = i;
                        intCountNewItem++;
                    }
                }
                // When no slot qualifies, the source list is never read and 0 is returned.
                if (intCountNewItem > 0)
                {
                    // convert and move
                    foreach (V612.Device.Address.CAbbr source in sourceList)
                    {
                        // Source filtering uses the V612 flag enum, while the slot search above
                        // uses the V719 one. Only Registered, Modified or Deleted source entries
                        // that also pass the send-mode check are moved.
                        V612.Device.Common.CEnumDefine.EEditFlag sourceEditFlag = source.EditFlag;
                        if (sourceEditFlag == V612.Device.Common.CEnumDefine.EEditFlag.Registered
                            || sourceEditFlag == V612.Device.Common.CEnumDefine.EEditFlag.Modified
                            || sourceEditFlag == V612.Device.Common.CEnumDefine.EEditFlag.Deleted)
                        {
                            if (IsEnableSendMode(source) && intCopyCounter < intCountNewItem)
                            {
                                // Each accepted source takes the next recorded dest slot. If more
                                // source items qualify than slots were found, the extra items are
                                // not moved.
                                V719.Device.Address.CAbbr dest2 = dest[intAddNewIndex[intCopyCounter]];
                                // dest2 is the existing list entry and is non-null, so ConvertItem
                                // overwrites that object in place rather than allocating. The list
                                // position keeps the same instance, now with new field values and
                                // a new edit flag.
                                ConvertItem(source, ref dest2);
                                intCopyCounter++;
                            }
                        }
                    }
                }
            }
            // Returns the number of slots overwritten. Example: dest has 10 entries, intStartIndex
            // is 5, and only entries 6 and 8 are Appended. Sources flagged Registered with Box
            // mode, Modified, Deleted and Registered give: the first is skipped, the second goes
            // into 6, the third into 8, and the fourth finds no slot. The result is 2.
            return intCopyCounter;
        }

        /// <summary>
        /// If it is valid send mode
        /// </summary>
        /// <param name="source">source</param>
        /// <returns>true:valid/false:invalid</returns>
        private static bool IsEnableSendMode(V612.Device.Address.CAbbr source)
        {
            // Only the three listed send modes are rejected; any other value of the enum is
            // accepted.
            switch (source.WhatIsMySendMode())
            {
                case V612.Device.Common.CEnumDefine.SendModeType.Box:
                case V612.Device.Common.CEnumDefine.SendModeType.SipFax:
                case V612.Device.Common.CEnumDefine.SendModeType.IPAddressFax:
                    return false;
                default:
                    return true;
            }
        }

        /// <summary>
        /// Convert Item
        /// </summary>
        /// <param name="source">convert source item</param>
        /// <param name="dest">convert destination item</param>
        /// <returns>destination</returns>
        public static V719.Device.Address.CAbbr ConvertItem(V612.Device.Address.CAbbr source, ref V719.Device.Address.CAbbr dest)
        {
            // When the caller passes null, a new object is created and handed back through the
            // ref. Otherwise the given object is filled in place, which is how MoveCollection
            // reuses list entries.
            if (dest == null)
            {
                dest = new V719.Device.Address.CAbbr();
            }

            // Abbr
            V719.Device.Address.CAbbr sink = dest;

            // Abbr No
            sink.AbbrNo = source.AbbrNo;
            // Name
            sink.Name = source.Name;
            // Search Key
            sink.SearchKey = source.SearchKey;
            // Well Use
            sink.IsWellUse = source.IsWellUse;
            // Enable Comunication Setting
            sink.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // Refer Licence
            sink.ReferLicence = new V719.Device.Address.Parameter.CReferLicence();
            // ReferLicence is always replaced by a new object, with UseReferLicence and
            // ReferGroupNo set to fixed values. Only ReferPossibleLevel comes from the source, so
            // any licence data already on a reused dest is discarded.
            sink.ReferLicence.UseReferLicence = "Level";
            sink.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            sink.ReferLicence.ReferGroupNo = "0";

            // Send Configuration
            V719.Device.Address.Parameter.CSendConfiguration sendConfig = sink.SendConfiguration;
            // Send Group
            sendConfig.SendGroup = source.SendConfiguration.SendGroup;

            // Notification Mode
            V719.Device.Address.Parameter.CNotificationMode notifyMode = sendConfig.NotificationMode;
            notifyMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            // Only these fields of the notification and email objects are copied; other members of
            // the dest objects keep their current values.
            notifyMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            // Email Info(JobStatus:eNotification)
            V719.Device.Address.Parameter.CEmailInfo notifyEmailInfo = sendConfig.EmailInfo;
            notifyEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            notifyEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            // Target Address Type
            sendConfig.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // Address Info (JobStatus:eFinish)
            V719.Device.Address.Parameter.CAddressInfo addr = sendConfig.AddressInfo;
            // Box, SipFax and IP fax details are copied too, although the callers in this class
            // only pass entries whose send mode is none of those.
            addr.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            // Email Mode
            addr.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            // ftp Server Mode
            V719.Device.Address.Parameter.CFtpServerMode ftpMode = addr.FtpServerMode;
            ftpMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            ftpMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            ftpMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            ftpMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            ftpMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            ftpMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            ftpMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            ftpMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            // SMB Mode
            V719.Device.Address.Parameter.CSmbMode smb = addr.SmbMode;
            smb.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            smb.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            smb.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            smb.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            // Box Mode
            V719.Device.Address.Parameter.CBoxMode box = addr.BoxMode;
            box.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            box.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            // FAX Mode
            addr.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            // iFAX Mode
            addr.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            // SipFAX Mode
            addr.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            // IPFAX Mode
            V719.Device.Address.Parameter.CIPAddressFaxMode ipFaxMode = addr.IPAddressFaxMode;
            ipFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            ipFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            // WebDAV Mode
            V719.Device.Address.Parameter.CWebDavMode webDav = addr.WebDavMode;
            webDav.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            webDav.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            webDav.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            webDav.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            webDav.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            webDav.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            webDav.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            // Other
            addr.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            addr.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            addr.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            addr.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            addr.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            addr.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            addr.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // Fax Configuration
            V719.Device.Address.Parameter.CFaxConfiguration faxConfig = sink.FaxConfiguration;
            // Network Fax Mode
            faxConfig.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            // Fax Common Mode
            V719.Device.Address.Parameter.CFaxCommonMode faxCommon = faxConfig.FaxCommonMode;
            faxCommon.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            // Communication Line
            V719.Device.Address.Parameter.CCommLine commLien = faxCommon.CommLine;
            commLien.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            commLien.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            // Other
            faxCommon.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            faxCommon.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            faxCommon.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            // In Out Side
            V719.Device.Address.Parameter.CInOutSide inOut = faxCommon.InOutSide;
            inOut.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            inOut.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            // Other
            faxCommon.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            faxCommon.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            // Fax Send Mode
            V719.Device.Address.Parameter.CFaxSendMode faxSend = faxConfig.FaxSendMode;
            faxSend.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            faxSend.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            faxSend.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            faxSend.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            faxSend.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            // Timer
            V719.Device.Address.Parameter.CTimer timer = faxSend.Timer;
            timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            // Time Access Value
            V719.Device.Address.Parameter.CTimeAccessValue timeAccess = timer.TimeAccessValue;
            // Hour and Minute are copied as they are, with no range check here.
            timeAccess.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            timeAccess.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            // Other
            faxSend.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            faxSend.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            // Ifax Mode
            // Capability
            V719.Device.Address.Parameter.CCapability ifax = faxConfig.IfaxMode.Capability;
            ifax.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            // Resolution Capability
            V719.Device.Address.Parameter.CResolutionCapability ifaxResol = ifax.ResolutionCapability;
            // The V612 resolution flags are strings and the V719 ones are booleans. ChengeBoolean
            // converts each one, with an empty string meaning false.
            ifaxResol.IsResol200_100 = ChengeBoolean(
                source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            ifaxResol.IsResol200_200 = ChengeBoolean(
                source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            ifaxResol.IsResol300_300 = ChengeBoolean(
                source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            ifaxResol.IsResol400_400 = ChengeBoolean(
                source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            ifaxResol.IsResol600_600 = ChengeBoolean(
                source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            // Paper Capability
            V719.Device.Address.Parameter.CPaperCapability ifaxPaper = ifax.PaperCapability;
            // Paper and compression flags are already booleans in both versions and are copied
            // directly.
            ifaxPaper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            ifaxPaper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            ifaxPaper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            // Compression
            V719.Device.Address.Parameter.CCompression ifaxCom = ifax.Compression;
            ifaxCom.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            ifaxCom.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            ifaxCom.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            ifaxCom.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // dest. Edit Fleg
            sink.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// ChengeBoolean
        /// </summary>
        /// <param name="strParam">strParam</param>
        /// <returns>true or false</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string maps to false. Other text goes to Convert.ToBoolean, which accepts
            // True or False in any case with surrounding white space, returns false for null, and
            // throws FormatException for anything else. So "true" gives true and "1" throws.
            if (strParam == "")
            {
                return false;
            }
            else
            {
                return System.Convert.ToBoolean(strParam);
            }
        }

        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="sourceList">source</param>
        /// <returns>collection</returns>
        public static V719.Device.Address.CAbbrCollection Convert(
            V612.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this applies no send-mode filter, so the result has exactly
            // one entry per source, in source order.
            V719.Device.Address.CAbbrCollection destList = new V719.Device.Address.CAbbrCollection();
            foreach (V612.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="source">V612 CAbbr object</param>
        /// <returns>V719 CAbbr object</returns>
        public static V719.Device.Address.CAbbr Convert(V612.Device.Address.CAbbr source)
        {
            V719.Device.Address.CAbbr dest = new V719.Device.Address.CAbbr();
            // SetDefault(true) fills defaults first, so any member the reflection copy does not
            // write keeps its default.
            dest.SetDefault(true);
            object sink = dest;
            // The copy reads source properties and writes matching dest fields, as the PropToField
            // mode names. dest is passed through an object variable because Transfer takes a ref
            // object.
            CTransferByReflection.Transfer(source, ref sink, CTransferByReflection.CopyMethod.PropToField);
            // Assigned after the transfer so that the flag from CCommon.GetEditFlag is the last
            // write to EditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
