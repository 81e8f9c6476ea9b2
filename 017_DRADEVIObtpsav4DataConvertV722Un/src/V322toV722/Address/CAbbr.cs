/*
 * Converts V322 address book entries into V722 entries, either as a new filtered collection or by
 * overwriting Registered slots of an existing V722 collection. CreateCollection and MoveCollection
 * both skip entries whose send mode is NotRegistered, as judged by IsEnableSendMode. Both send
 * each kept entry through ConvertItem. ConvertItem fills either a new destination or the one
 * passed in, copying send, fax and Internet-fax settings field by field into sub-objects the
 * destination already holds. It maps the edit flag through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V322toV722.Address
{

    public class CAbbr
    {
        /// <summary>
        /// Create list item
        /// </summary>
        /// <param name="sourceList">Source</param>
        /// <returns>Destination</returns>
        public static DataObjectV722.Device.Address.CAbbrCollection CreateCollection(DataObjectV322.Device.Address.CAbbrCollection sourceList)
        {
            // Example: a source of three entries where one reports NotRegistered gives a
            // destination of two, kept in source order; an empty source gives an empty collection.
            var destList = new DataObjectV722.Device.Address.CAbbrCollection();
            foreach (DataObjectV322.Device.Address.CAbbr item in sourceList)
            {
                // Reset to null on each pass so ConvertItem builds a separate object for every
                // kept entry instead of reusing the previous one.
                DataObjectV722.Device.Address.CAbbr oDest = null;
                if (IsEnableSendMode(item))
                {
                    destList.Add(ConvertItem(item, ref oDest));
                }
            }

            return destList;
        }

        /// <summary>
        /// Move address cinfiguration
        /// </summary>
        /// <param name="sourceList">Source</param>
        /// <param name="destList">Destination</param>
        /// <param name="intStartIndex">Start index</param>
        /// <returns>Successfully</returns>
        public static int MoveCollection(DataObjectV322.Device.Address.CAbbrCollection sourceList, ref DataObjectV722.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Holds the destination indices of the slots that may be overwritten, grown by one
            // element for each slot found.
            var aryEditIndex = new Int32[0];
            var iEditCount = 0;
            var iIndex = 0;
            var intReturn = 0;

            var destList1 = destList; // to avoid ssia9524

            // It returns 0 when intStartIndex is past the last index.
            if (intStartIndex > (destList1.Count - 1))
            {
                return intReturn;
            }

            // Scans from intStartIndex to the end and records each slot whose edit flag is
            // Registered. Example: with five entries, start index 2 and Registered flags at 2 and
            // 4, aryEditIndex becomes [2, 4] and iEditCount becomes 2.
            for (var iNo = intStartIndex; iNo <= destList1.Count - 1; iNo++)
            {
                var editFlag = destList1[iNo].EditFlag;
                if (editFlag == DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Registered || editFlag == DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Registered)
                {
                    Array.Resize(ref aryEditIndex, iEditCount + 1);
                    aryEditIndex.SetValue(iNo, iEditCount);
                    iEditCount += 1;
                }
            }

            // With no Registered slot there is nothing to overwrite, so 0 is returned before the
            // source is read.
            if (iEditCount <= 0)
            {
                return intReturn;
            }

            // Only source entries flagged Deleted or Registered are considered; entries with any
            // other flag are skipped and do not use up a slot.
            foreach (DataObjectV322.Device.Address.CAbbr item in sourceList)
            {
                var editFlag = item.EditFlag;
                if (editFlag == DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted || editFlag == DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered || editFlag == DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered)
                {
                    if (IsEnableSendMode((item)) && iIndex < iEditCount)
                    {
                        // Slots are used in the order they were found. Eligible source entries
                        // beyond the last slot are not written.
                        var temp = destList1[aryEditIndex[iIndex]];
                        // temp refers to the list element itself, so ConvertItem sees a non-null
                        // dest and overwrites that element in place. In the example, the first
                        // eligible source entry lands in slot 2 and the second in slot 4.
                        ConvertItem(item, ref temp);
                        iIndex += 1;
                    }
                }
            }

            // The returned count is the number of slots actually overwritten, which is at most
            // iEditCount.
            intReturn = iIndex;

            return intReturn;
        }
        /// <summary>
        /// Check Send Mode
        /// </summary>
        /// <param name="source">Source</param>
        /// <returns>Successfully</returns>
        private static bool IsEnableSendMode(DataObjectV322.Device.Address.CAbbr source)
        {
            // An entry is accepted unless its send mode is NotRegistered; every other mode returns
            // true.
            var p = source.WhatIsMySendMode();
            if (p == DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
               p == DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered || p == DataObjectV322.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Create Item
        /// </summary>
        /// <param name="source">Source</param>
        /// <param name="dest">Destination</param>
        /// <returns></returns>
        public static DataObjectV722.Device.Address.CAbbr ConvertItem(DataObjectV322.Device.Address.CAbbr source, ref DataObjectV722.Device.Address.CAbbr dest)
        {
            // A null dest is replaced by a new entry, and the caller's variable sees it through
            // ref. A non-null dest is updated in place and keeps any field not written below.
            if (dest == null)
            {
                dest = new DataObjectV722.Device.Address.CAbbr();
            }

            var dest1 = dest;

            dest1.AbbrNo = source.AbbrNo;
            dest1.Name = source.Name;
            dest1.SearchKey = source.SearchKey;
            dest1.IsWellUse = source.IsWellUse;
            dest1.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is always replaced: UseReferLicence is fixed to "Level" and
            // ReferGroupNo to "0", and only ReferPossibleLevel comes from the source.
            dest1.ReferLicence = new DataObjectV722.Device.Address.Parameter.CReferLicence();
            dest1.ReferLicence.UseReferLicence = "Level";
            dest1.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest1.ReferLicence.ReferGroupNo = "0";

            // From here the sub-objects of dest are read, not created, so dest must already hold
            // SendConfiguration, FaxConfiguration and their nested parts; a null one throws
            // NullReferenceException. The locals are aliases of those sub-objects, so writing
            // through them changes dest.
            var seConf = dest1.SendConfiguration;
            seConf.SendGroup = source.SendConfiguration.SendGroup;
            var notMo = seConf.NotificationMode;
            notMo.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            notMo.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            var emInf = seConf.EmailInfo;
            emInf.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            emInf.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            seConf.TargetAddressType = source.SendConfiguration.TargetAddressType;
            var addInf = seConf.AddressInfo;
            addInf.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            addInf.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            var ftpMo = addInf.FtpServerMode;
            ftpMo.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            ftpMo.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            ftpMo.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            ftpMo.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            ftpMo.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            ftpMo.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            ftpMo.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            ftpMo.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            var smbMo = addInf.SmbMode;
            smbMo.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            smbMo.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            smbMo.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            smbMo.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            var boxMo = addInf.BoxMode;
            boxMo.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            boxMo.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            addInf.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            addInf.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            addInf.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            var ipfMo = addInf.IPAddressFaxMode;
            ipfMo.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            ipfMo.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            var webMo = addInf.WebDavMode;
            webMo.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            webMo.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            webMo.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            webMo.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            webMo.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            webMo.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            webMo.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            addInf.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            addInf.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            addInf.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            addInf.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            addInf.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            addInf.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            addInf.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            var faxCo = dest1.FaxConfiguration;
            faxCo.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            var faxCoMo = faxCo.FaxCommonMode;
            faxCoMo.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            var comLi = faxCoMo.CommLine;
            comLi.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            comLi.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            faxCoMo.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            faxCoMo.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            faxCoMo.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            var inOuSi = faxCoMo.InOutSide;
            inOuSi.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            inOuSi.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            faxCoMo.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            faxCoMo.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            var faxSeMo = faxCo.FaxSendMode;
            faxSeMo.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            faxSeMo.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            faxSeMo.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            faxSeMo.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            faxSeMo.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            var tim = faxSeMo.Timer;
            tim.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            var tiAcVa = tim.TimeAccessValue;
            tiAcVa.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            tiAcVa.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            faxSeMo.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            faxSeMo.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            var capab = faxCo.IfaxMode.Capability;
            // The V322 Internet-fax capability flags are strings. ChengeBoolean turns an empty
            // string into false and passes anything else to Convert.ToBoolean, which accepts only
            // true or false text, ignoring case, and throws FormatException for any other text.
            capab.IsIfaxCapability = DataConvertV722.UnityToUnity.V322toV722.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability);
            var resCap = capab.ResolutionCapability;
            resCap.IsResol200_100 = DataConvertV722.UnityToUnity.V322toV722.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            resCap.IsResol200_200 = DataConvertV722.UnityToUnity.V322toV722.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            resCap.IsResol300_300 = DataConvertV722.UnityToUnity.V322toV722.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            resCap.IsResol400_400 = DataConvertV722.UnityToUnity.V322toV722.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            resCap.IsResol600_600 = DataConvertV722.UnityToUnity.V322toV722.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            var paCap = capab.PaperCapability;
            // Paper and compression flags are booleans in both versions and are copied as they
            // are.
            paCap.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            paCap.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            paCap.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            var comp = capab.Compression;
            comp.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            comp.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            comp.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            comp.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            // The edit flag is mapped last: GetEditFlag keeps Registered, Deleted, Appended and
            // Modified, and turns any other value into Registered.
            dest1.EditFlag = DataConvertV722.UnityToUnity.V322toV722.Common.CCommon.GetEditFlag(source.EditFlag);

            // The returned object is the same one dest now refers to, so callers may use either.
            return dest;
        }
    }
}
