/*
 * Converts V3.4 address book abbreviation entries into V7.9 entries, either by building a new
 * collection or by writing converted entries over slots of an existing V7.9 collection. Both
 * collection methods pass each source through IsEnableSendMode, which drops entries whose send
 * mode is NotRegistered, and then hand each kept source to ConvertItem. ConvertItem copies field
 * by field into a V7.9 object, creating one only when the caller passes null, and uses CCommon to
 * map the edit flag and the text-typed I-fax capability fields. MoveCollection also filters
 * sources by edit flag and writes only over destination entries flagged Deleted or Modified.
 */
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using System;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V34toV79.Address
{
    /// <summary>
    /// Class that converts CAbbr of Address Book.
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// Method to create the copy list of CAbbrCollection of the address book
        /// </summary>
        /// <param name="sourceList">copy source</param>
        /// <returns>the Conversion result</returns>
        public static CAbbrCollection CreateCollection(
            DataObjectV34.Device.Address.CAbbrCollection sourceList
        )
        {
            // A fresh collection is built, so the result holds only converted entries, in source
            // order; an empty source gives an empty collection.
            CAbbrCollection destList = new CAbbrCollection();

            bool isEnableSendMode;

            // Each source is checked on its own; entries that cannot be sent are skipped rather
            // than added as empty items, so the result can be shorter than sourceList.
            foreach (DataObjectV34.Device.Address.CAbbr src in sourceList)
            {
                isEnableSendMode = IsEnableSendMode(src);

                // machine based process newly created
                if (isEnableSendMode)
                {
                    // Passing null makes ConvertItem allocate a new V7.9 entry on each pass, so no
                    // two added items share an object; the entry it returns is the one added.
                    DataObjectV79.Device.Address.CAbbr dest = null;
                    // add a list
                    destList.Add(ConvertItem(src, ref dest));
                }
            }

            // return result
            return destList;
        }

        /// <summary>
        /// Method done to replace the move of existing lists
        /// </summary>
        /// <param name="sourceList">copy source</param>
        /// <param name="destList">copy destination</param>
        /// <param name="intStartIndex">Start location or copy destination list</param>
        /// <returns>the Conversion result</returns>
        public static int MoveCollection(
            DataObjectV34.Device.Address.CAbbrCollection sourceList,
            ref CAbbrCollection destList,
            int intStartIndex
        )
        {
            // intReplaceIndex collects the destination indices that may be overwritten; it starts
            // null and grows one element at a time through Array.Resize, which allocates the array
            // on the first call.
            int[] intReplaceIndex = null;
            int intCount = 0;
            int intReplaceCount = 0;
            // intMoveCount is both the number of overwritten slots returned to the caller and the
            // position in intReplaceIndex of the next slot to use.
            int intMoveCount = 0;

            bool isEnableSendMode;

            // dest refers to the same collection as destList, so overwriting its entries changes
            // the caller's collection in place; the reference itself is never reassigned.
            CAbbrCollection dest = destList;

            // Nothing is moved unless intStartIndex is within the list, so a start beyond the
            // last entry returns 0.
            if (intStartIndex < dest.Count)
            {
                // creates the index
                int intArrayCount = dest.Count - 1;
                // Scans from intStartIndex to the last entry, and entries before intStartIndex are
                // never considered. Example: Count 5, start 1, with entries 2 and 4 flagged
                // Deleted or Modified, gives intReplaceIndex [2, 4] and intReplaceCount 2.
                for (intCount = intStartIndex; intCount <= intArrayCount; intCount++)
                {
                    // Only Deleted and Modified entries become free slots; entries in range with
                    // any other flag are left untouched.
                    CEnumDefine.EEditFlag objEditFlag = dest[intCount].EditFlag;
                    if (
                        objEditFlag == CEnumDefine.EEditFlag.Deleted
                        || objEditFlag == CEnumDefine.EEditFlag.Modified
                    )
                    {
                        Array.Resize(ref intReplaceIndex, intReplaceCount + 1);
                        intReplaceIndex[intReplaceCount] = intCount;
                        intReplaceCount++;
                    }
                }

                // With no free slot, sourceList is not read at all and 0 is returned.
                if (intReplaceCount > 0)
                {
                    foreach (DataObjectV34.Device.Address.CAbbr src in sourceList)
                    {
                        // Only sources flagged Appended or Registered are candidates; sources with
                        // any other flag, such as Deleted or Modified, are skipped.
                        DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag objEditFlag = src.EditFlag;

                        if (objEditFlag == DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                            || objEditFlag == DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                            || objEditFlag == DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered)
                        {
                            // A candidate must also have a registered send mode. Continuing the
                            // example, the first two sources that pass both checks overwrite
                            // dest[2] and then dest[4], and the method returns 2.
                            isEnableSendMode = IsEnableSendMode(src);

                            // machine based process newly created
                            if (isEnableSendMode && intMoveCount < intReplaceCount)
                            {
                                // The free slots are used in ascending order; once every slot
                                // found has been used, further sources are not moved.
                                DataObjectV79.Device.Address.CAbbr destAbbr = dest[intReplaceIndex[intMoveCount]];
                                // The existing entry is passed by ref and is non-null, so
                                // ConvertItem writes into it instead of allocating, and the slot
                                // keeps the same object.
                                ConvertItem(src, ref destAbbr);
                                intMoveCount++;
                            }
                        }
                    }
                }
            }

            // return the result
            return intMoveCount;
        }

        /// <summary>
        /// Method of checking whether transmission mode is  available
        /// </summary>
        /// <param name="source">Address Book_Individual Setting Information_Fax Mode </param>
        /// <returns>the Conversion result</returns>
        private static bool IsEnableSendMode(
            DataObjectV34.Device.Address.CAbbr source
        )
        {
            DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType eMode;
            // Eligibility depends only on the send mode that the V3.4 entry reports for itself;
            // any mode other than NotRegistered counts as sendable.
            eMode = source.WhatIsMySendMode();

            //** Currently messages for for qualifying transmission mode that is not valid
            if (eMode == DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered
                || eMode == DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered
                || eMode == DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered
            )
            {
                // Entries with no registered send mode are left out by both collection methods.
                return false;
            }

            // if I can transmit, the function continues
            return true;
        }

        /// <summary>
        /// Method that copies property value.
        /// </summary>
        /// <param name="source">Copy source</param>
        /// <param name="dest">Copy destination</param>
        /// <returns>the Conversion result</returns>
        public static DataObjectV79.Device.Address.CAbbr ConvertItem(
            DataObjectV34.Device.Address.CAbbr source,
            ref DataObjectV79.Device.Address.CAbbr dest
        )
        {
            // When dest is null a new entry is created and stored back through ref, so the
            // caller's variable also sees it; otherwise the caller's object is filled in place.
            if (dest == null)
            {
                dest = new DataObjectV79.Device.Address.CAbbr();
            }

            DataObjectV79.Device.Address.CAbbr convAbbr = dest;

            // Identity and lookup fields are copied as they are, with no validation or change of
            // value.
            convAbbr.AbbrNo = source.AbbrNo;
            convAbbr.Name = source.Name;
            convAbbr.SearchKey = source.SearchKey;

            convAbbr.IsWellUse = source.IsWellUse;

            convAbbr.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is the only nested object replaced by a new instance; UseReferLicence
            // and ReferGroupNo get fixed values, and only ReferPossibleLevel comes from the
            // source.
            convAbbr.ReferLicence = new CReferLicence();
            convAbbr.ReferLicence.UseReferLicence = "Level";
            convAbbr.ReferLicence.ReferPossibleLevel =
                source.ReferLicence.ReferPossibleLevel;
            convAbbr.ReferLicence.ReferGroupNo = "0";


            //send configuration (normal)
            CSendConfiguration toSend = convAbbr.SendConfiguration;
            // From here on, the nested V7.9 objects dest already holds (SendConfiguration and
            // FaxConfiguration with their children) are written into rather than replaced, so dest
            // must carry them before the call. Each assignment copies one value from the matching
            // V3.4 path.
            toSend.SendGroup = source.SendConfiguration.SendGroup; // sending senario number add!

            //Notification method (only mail)
            CNotificationMode toNotofication = toSend.NotificationMode;
            toNotofication.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            toNotofication.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            //Email information(mail common)
            CEmailInfo toEmailInfo = toSend.EmailInfo;
            toEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            toEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            toSend.TargetAddressType = source.SendConfiguration.TargetAddressType;


            //Address Information
            CAddressInfo toAddrInfo = toSend.AddressInfo;
            // SendMode and every per-mode block below are copied whichever mode is selected, so
            // the settings of unselected modes carry over as well.
            toAddrInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            toAddrInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            //Ftp server mode information
            CFtpServerMode toFtpServer = toAddrInfo.FtpServerMode;
            toFtpServer.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            toFtpServer.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            toFtpServer.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            toFtpServer.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            toFtpServer.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            toFtpServer.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            toFtpServer.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            toFtpServer.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;


            //SMB server mode information
            CSmbMode toSmbMode = toAddrInfo.SmbMode;
            toSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            toSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            toSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            toSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            //BOX mode information
            CBoxMode toBoxMode = toAddrInfo.BoxMode;
            toBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            toBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            //Fax Mode information
            toAddrInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            //I fax mode information
            toAddrInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;  

            //Sip Fax mode information
            toAddrInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            //Ipaddress Fax Mode information
            CIPAddressFaxMode toIPAddressFaxMode = toAddrInfo.IPAddressFaxMode;
            toIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            toIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            //WebDav Mode information
            CWebDavMode toWebDavMode = toAddrInfo.WebDavMode;
            toWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            toWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            toWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            toWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            toWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            toWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            toWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // The address info has its own AbbrNo and GroupAbbrNo, copied separately from the
            // entry's AbbrNo set at the top.
            toAddrInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            toAddrInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            //S/MIME
            toAddrInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            toAddrInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            toAddrInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            toAddrInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;


            //Fax Configuration
            CFaxConfiguration toFaxConfig = convAbbr.FaxConfiguration;

            //Network Fax mode
            toFaxConfig.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            //Fax Common Mode
            CFaxCommonMode toFaxCommon = toFaxConfig.FaxCommonMode;
            toFaxCommon.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            CCommLine toCommLine = toFaxCommon.CommLine;
            toCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            toCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            toFaxCommon.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            toFaxCommon.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            toFaxCommon.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            CInOutSide toInOutSide = toFaxCommon.InOutSide;
            toInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            toInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            toFaxCommon.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            toFaxCommon.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            //Fax Send Mode
            CFaxSendMode toFaxSendMode = toFaxConfig.FaxSendMode;
            toFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            toFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            toFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            toFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            toFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            CTimer toTimer = toFaxSendMode.Timer;
            toTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            CTimeAccessValue toTimeAccessValue = toTimer.TimeAccessValue;
            toTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            toTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            toFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            toFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            //// I fax mode
            CCapability toCapability = toFaxConfig.IfaxMode.Capability;
            // The V3.4 I-fax capability fields are strings while the V7.9 ones are booleans.
            // ChengeBoolean maps an empty string to false and parses any other value, so text that
            // is neither true nor false throws FormatException here.
            toCapability.IsIfaxCapability = DataConvertV79.UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability);
            CResolutionCapability toResolutionCapability = toCapability.ResolutionCapability;
            toResolutionCapability.IsResol200_100 = DataConvertV79.UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            toResolutionCapability.IsResol200_200 = DataConvertV79.UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            toResolutionCapability.IsResol300_300 = DataConvertV79.UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            toResolutionCapability.IsResol400_400 = DataConvertV79.UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            toResolutionCapability.IsResol600_600 = DataConvertV79.UnityToUnity.V34toV79.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            CPaperCapability toPaperCapability = toCapability.PaperCapability;
            // Paper width and compression flags are already booleans in both versions and are
            // copied directly.
            toPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            toPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            toPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            CCompression toCompression = toCapability.Compression;
            toCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            toCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            toCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            toCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The edit flag goes through CCommon.GetEditFlag, which maps the four known flags by
            // name and any other value to Registered.
            convAbbr.EditFlag = DataConvertV79.UnityToUnity.V34toV79.Common.CCommon.GetEditFlag(source.EditFlag);


            // dest and the return value are the same object, so callers may use either the return
            // value or the ref variable.
            return dest;
        }
    }
}
