/*
 * Converts V511s abbreviated address entries into V711 ones by two routes. CreateCollection and
 * MoveCollection drop entries whose send mode is NotRegistered and map fields by hand in
 * ConvertItem. ConvertItem sets fixed refer-licence values, clears V34ModemOFF when ECM is also
 * off, and parses the string resolution flags as booleans. MoveCollection does not append: it
 * overwrites existing destination entries marked Modified from a start index. The Convert
 * overloads take every entry unfiltered and copy it by reflection onto a defaulted object, and
 * every route ends by mapping the edit flag through CCommon.GetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V511stoV711.Common;
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V511stoV711.Address
{
    public class CAbbr
    {
        /// <summary>
        /// Builds a new collection in source order, keeping only entries that pass
        /// IsEnableSendMode, so the result can be shorter than sourceList; sourceList must not be
        /// null or the foreach throws.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection cAbbrCollections = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr sourceList1 in sourceList)
            {
                // item is reset to null on each pass so ConvertItem allocates a fresh V711 entry
                // and no object is shared between results.
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr item = null;
                if (!CAbbr.IsEnableSendMode(sourceList1))
                {
                    continue;
                }
                cAbbrCollections.Add(CAbbr.ConvertItem(sourceList1, ref item));
            }
            return cAbbrCollections;
        }

        /// <summary>
        /// Overwrites, in place, the destination entries from intStartIndex onward whose EditFlag
        /// is Modified, filling them in order with converted source entries that pass the flag and
        /// send-mode checks, and returns how many it wrote. Example: with five destination entries,
        /// intStartIndex 2, and entries 2 and 4 Modified, the slots are [2, 4]. The first two
        /// qualifying source entries go into destList[2] and destList[4], and the result is 2.
        /// </summary>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // numArray stays null until the first match; Array.Resize on a null array allocates a
            // new one of the requested size.
            int[] numArray = null;
            int length = 0;
            // num serves as both the next position in numArray and the count returned to the
            // caller.
            int num = 0;
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection cAbbrCollections = destList;
            // The test is against Count, so a start index beyond the last entry leaves destList
            // untouched and returns 0.
            if (intStartIndex < cAbbrCollections.Count)
            {
                int num1 = cAbbrCollections.Count - 1;
                for (int i = intStartIndex; i <= num1; i++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag eEditFlag = cAbbrCollections[i].EditFlag;
                    // Only destination entries flagged Modified become writable slots, because
                    // both sides of the test compare against Modified.
                    if (eEditFlag == DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified || eEditFlag == DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        // The array grows by one for each match, and length counts the slots
                        // filled so far.
                        Array.Resize<int>(ref numArray, length + 1);
                        numArray[length] = i;
                        length++;
                    }
                }
                // With no Modified slot from the start index onward, no source entry is read and 0
                // is returned.
                if (length > 0)
                {
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr sourceList1 in sourceList)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag eEditFlag1 = sourceList1.EditFlag;
                        // A source entry is skipped only when its flag orders after Modified in
                        // the enum; flags at or before Modified go on to the send-mode check.
                        if (eEditFlag1 > DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified && eEditFlag1 != DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified)
                        {
                            continue;
                        }
                        if (CAbbr.IsEnableSendMode(sourceList1) && num < length)
                        {
                            // Qualifying source entries beyond the recorded slots are not written.
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr item = cAbbrCollections[numArray[num]];
                            // item is non-null here, so ConvertItem fills the existing object in
                            // place and the destination collection keeps the same reference at
                            // that slot.
                            CAbbr.ConvertItem(sourceList1, ref item);
                            num++;
                        }
                    }
                }
            }
            return num;
        }

        /// <summary>
        /// Returns false only when WhatIsMySendMode reports NotRegistered (all three tests compare
        /// against that one value) and true for every other mode.
        /// </summary>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.SendModeType sendModeType = source.WhatIsMySendMode();
            if (sendModeType == DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered || sendModeType == DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered || sendModeType == DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// When dest is null, a new entry is created and stored back through ref, so the caller's
        /// variable and the return value refer to the same filled object. The nested parameter
        /// objects are read from dest rather than created, except ReferLicence, so dest and source
        /// must both have them non-null.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr();
            }
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr cAbbr = dest;
            cAbbr.AbbrNo = source.AbbrNo;
            cAbbr.Name = source.Name;
            cAbbr.SearchKey = source.SearchKey;
            cAbbr.IsWellUse = source.IsWellUse;
            cAbbr.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is replaced on every call, so any earlier refer-licence state on a
            // reused dest is lost.
            cAbbr.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CReferLicence();
            // The mode is fixed to "Level" and the group number to "0"; only the possible level
            // comes from the source.
            cAbbr.ReferLicence.UseReferLicence = "Level";
            cAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            cAbbr.ReferLicence.ReferGroupNo = "0";
            // From here on, each block takes a sub-object already on dest and copies the matching
            // source values into it, field by field.
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CSendConfiguration sendConfiguration = cAbbr.SendConfiguration;
            sendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CNotificationMode notificationMode = sendConfiguration.NotificationMode;
            notificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            notificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CEmailInfo emailInfo = sendConfiguration.EmailInfo;
            emailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            emailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            sendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CAddressInfo addressInfo = sendConfiguration.AddressInfo;
            addressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            addressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CFtpServerMode ftpServerMode = addressInfo.FtpServerMode;
            ftpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            ftpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            ftpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            ftpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            ftpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            ftpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            ftpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            ftpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CSmbMode smbMode = addressInfo.SmbMode;
            smbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            smbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            smbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            smbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CBoxMode boxMode = addressInfo.BoxMode;
            boxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            boxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            addressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            addressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            addressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CIPAddressFaxMode iPAddressFaxMode = addressInfo.IPAddressFaxMode;
            iPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            iPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CWebDavMode webDavMode = addressInfo.WebDavMode;
            webDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            webDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            webDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            webDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            webDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            webDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            webDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            addressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            addressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            addressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            addressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            addressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            addressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            addressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CFaxConfiguration faxConfiguration = cAbbr.FaxConfiguration;
            faxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CFaxCommonMode faxCommonMode = faxConfiguration.FaxCommonMode;
            faxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CCommLine commLine = faxCommonMode.CommLine;
            commLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            commLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            faxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            faxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            faxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            // The result never has both flags set: when the source has ECM off and V34 modem off,
            // ECM stays off and V34ModemOFF becomes false.
            if (faxCommonMode.IsV34ModemOFF && faxCommonMode.IsEcmOFF)
            {
                faxCommonMode.IsV34ModemOFF = false;
            }
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CInOutSide inOutSide = faxCommonMode.InOutSide;
            inOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            inOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            faxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            faxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CFaxSendMode faxSendMode = faxConfiguration.FaxSendMode;
            faxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            faxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            faxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            faxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            faxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CTimer timer = faxSendMode.Timer;
            timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CTimeAccessValue timeAccessValue = timer.TimeAccessValue;
            timeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            timeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            faxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            faxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CCapability capability = faxConfiguration.IfaxMode.Capability;
            capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CResolutionCapability resolutionCapability = capability.ResolutionCapability;
            // The source resolution flags are strings, so each one is parsed through ChengeBoolean
            // rather than copied.
            resolutionCapability.IsResol200_100 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            resolutionCapability.IsResol200_200 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            resolutionCapability.IsResol300_300 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            resolutionCapability.IsResol400_400 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            resolutionCapability.IsResol600_600 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CPaperCapability paperCapability = capability.PaperCapability;
            paperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            paperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            paperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CCompression compression = capability.Compression;
            compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            // The edit flag is mapped last, after all data fields are copied.
            cAbbr.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

        /// <summary>
        /// Returns false for an empty string. Otherwise it uses Convert.ToBoolean, which returns
        /// false for null, parses "True" or "False" in any letter case, and throws FormatException
        /// for other text.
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
        /// Converts every entry one-to-one in source order with no send-mode filter, unlike
        /// CreateCollection.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection cAbbrCollections = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr sourceList1 in sourceList)
            {
                cAbbrCollections.Add(CAbbr.Convert(sourceList1));
            }
            return cAbbrCollections;
        }

        /// <summary>
        /// SetDefault(true) runs first so that fields the reflection transfer does not set keep
        /// their default values.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr cAbbr = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr();
            cAbbr.SetDefault(true);
            object obj = cAbbr;
            // The V711 entry is filled by CTransferByReflection in PropToField mode, not by the
            // hand mapping in ConvertItem, so the ConvertItem rules such as the ECM/V34 adjustment
            // and the fixed refer-licence values are not applied.
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);
            // The edit flag is set after the transfer, so the value from GetEditFlag replaces
            // whatever the transfer wrote.
            cAbbr.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return cAbbr;
        }
    }
}
