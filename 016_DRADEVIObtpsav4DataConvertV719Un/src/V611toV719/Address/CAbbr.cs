/*
 * Converts V611 abbreviated address entries into V719 ones by two routes. CreateCollection and
 * MoveCollection skip entries whose send mode is IP address fax or not registered, and copy each
 * remaining entry field by field through ConvertItem, which fixes the reference-licence settings
 * and turns resolution strings into booleans. MoveCollection adds no entries but overwrites
 * Registered slots of an existing V719 list from a start index onwards. Convert copies every
 * entry, unfiltered, by reflection onto a defaulted V719 object. Both routes map the edit flag
 * through CCommon.GetEditFlag as their last step.
 */
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V611toV719.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common;

using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V611toV719.Address
{
    /// <summary>
    /// Holds only static methods and no fields, so no state carries over between calls and they can
    /// be called in any order.
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// CreateCollection
        /// </summary>
        /// <param name="sourceList">Source data</param>
        /// <returns>Converted collection</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection retList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection();

            // Source order is kept and filtered-out entries leave no gap; an empty source gives an
            // empty collection, and a null one makes the foreach throw.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr sourceItem in sourceList)
            {
                // destItem is null for each entry, so ConvertItem creates a fresh V719 object
                // every time instead of reusing one.
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr destItem = null;
                if (IsEnableSendMode(sourceItem))
                {
                    retList.Add(ConvertItem(sourceItem, ref destItem));
                }

            }

            return retList;
        }

        /// <summary>
        /// To copy
        /// </summary>
        /// <param name="sourceList">Source collection</param>
        /// <param name="destList">Destination collection</param>
        /// <param name="intStartIndex">Starting index for operation</param>
        /// <returns>Next index</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // delIndex collects the destination indices that may be overwritten, intDelIndex is
            // its used length, and intMoveCount counts the slots already filled.
            int[] delIndex = null;
            int intDelIndex = 0;
            int intMoveCount = 0;
            int i;

            // A start index on the last slot still moves into that slot when it is free; a start
            // beyond it moves nothing and returns 0.
            if (intStartIndex <= destList.Count - 1)
            {
                // The scan always runs to the end of destList, so every Registered slot from the
                // start index onwards is collected, in ascending order.
                for (i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // A slot qualifies only when its EditFlag is Registered.
                    if ((DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered == destList[i].EditFlag) ||
                        (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered == destList[i].EditFlag))
                    {
                        // Grows delIndex by one element: a longer array is allocated and the old
                        // contents are copied in. Math.Min always yields temp.Length here, because
                        // the new array is one longer. For example, after hits at 2 and 4,
                        // delIndex is [2, 4] and intDelIndex is 2.
                        int[] temp = delIndex;
                        delIndex = new int[intDelIndex + 1];
                        if (temp != null)
                        {
                            System.Array.Copy(temp, delIndex, Math.Min(intDelIndex + 1, temp.Length));
                        }

                        delIndex[intDelIndex] = i;
                        intDelIndex += 1;
                    }
                }

                // With no Registered slot in range, nothing is moved and 0 is returned, whatever
                // the source holds.
                if (intDelIndex > 0)
                {
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr sourceItem in sourceList)
                    {
                        // A source entry is considered when its EditFlag is Registered or
                        // Modified, and it must then also pass the send-mode filter.
                        if ((DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered == sourceItem.EditFlag) ||
                            (DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified == sourceItem.EditFlag) ||
                            (DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered == sourceItem.EditFlag))
                        {
                            // The intMoveCount < intDelIndex test keeps delIndex[intMoveCount]
                            // within the collected part of the array.
                            if (IsEnableSendMode(sourceItem) && (intMoveCount < intDelIndex))
                            {
                                // Each accepted source entry takes the next collected slot. Once
                                // every collected slot is used, further entries are not moved.
                                DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr destItem = destList[delIndex[intMoveCount]];
                                // destItem is the existing slot object, so ConvertItem writes into
                                // it in place and destList keeps the same object at that index;
                                // destList itself is never reassigned even though it is passed by
                                // ref.
                                ConvertItem(sourceItem, ref destItem);
                                intMoveCount += 1;
                            }
                        }
                    }
                }
            }

            // The result is the number of entries moved. Example: destList has 5 items, the start
            // is 2 and slots 2 and 4 are Registered, so delIndex is [2, 4]. Three qualifying
            // source entries fill slot 2, then slot 4, the third is dropped, and 2 is returned.
            return intMoveCount;
        }

        /// <summary>
        /// Is Enable SendMode
        /// </summary>
        /// <param name="source">CAbbr source</param>
        /// <returns>Result</returns>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr source)
        {
            // The value of WhatIsMySendMode is cast straight to SendModeType, so a number with no
            // enum member passes the test below and counts as enabled.
            DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.SendModeType enemode = (DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.SendModeType)(source.WhatIsMySendMode());

            // Only the IP address fax and not-registered modes are rejected; every other mode
            // returns true.
            if ((DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.SendModeType.IPAddressFax == enemode) ||
                ((DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.SendModeType.NotRegistered == enemode) ||
                (DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.SendModeType.NotRegistered == enemode)))
            {
                return false;
            }
            else
            {
                return true;
            }
        }

        #region Address
        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="source">Source data</param>
        /// <returns>Converted data</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest)
        {
            // An object the caller supplies is filled in place; a null one is replaced with a new
            // object, and through ref the caller's variable then points at it.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr();
            }

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr destItem = dest;
            destItem.AbbrNo = source.AbbrNo;
            destItem.Name = source.Name;
            destItem.SearchKey = source.SearchKey;
            destItem.IsWellUse = source.IsWellUse;
            destItem.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is always replaced: the usage kind is fixed to "Level" and the group
            // number to "0", and only the possible level comes from the source, whatever its other
            // licence values are.
            destItem.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CReferLicence();
            destItem.ReferLicence.UseReferLicence = "Level";
            destItem.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            destItem.ReferLicence.ReferGroupNo = "0";

            // From here on the code writes into sub-objects that dest already holds (send
            // configuration, address info, fax configuration and their parts) and does not create
            // them. Those sub-objects must be non-null on dest, as must the matching ones on
            // source. On a reused slot, this overwrites the slot's previous values.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CSendConfiguration destSendCfg = destItem.SendConfiguration;
            destSendCfg.SendGroup = source.SendConfiguration.SendGroup;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CNotificationMode destNotificationMode = destSendCfg.NotificationMode;
            destNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CEmailInfo destEmailInfo = destSendCfg.EmailInfo;
            destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            destSendCfg.TargetAddressType = source.SendConfiguration.TargetAddressType;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CAddressInfo destAddressInfo = destSendCfg.AddressInfo;
            destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CFtpServerMode destFtp = destAddressInfo.FtpServerMode;
            destFtp.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destFtp.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destFtp.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destFtp.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destFtp.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destFtp.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destFtp.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destFtp.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CSmbMode destSmb = destAddressInfo.SmbMode;
            destSmb.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destSmb.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destSmb.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destSmb.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CBoxMode destBox = destAddressInfo.BoxMode;
            destBox.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destBox.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            destAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            destAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            destAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CIPAddressFaxMode destIPAddrFax = destAddressInfo.IPAddressFaxMode;
            destIPAddrFax.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destIPAddrFax.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CWebDavMode destWebDav = destAddressInfo.WebDavMode;
            destWebDav.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destWebDav.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destWebDav.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destWebDav.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destWebDav.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destWebDav.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destWebDav.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;

            destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            destAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            destAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            destAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;


            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CFaxConfiguration destFax = destItem.FaxConfiguration;
            destFax.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CFaxCommonMode destFaxCommon = destFax.FaxCommonMode;
            destFaxCommon.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CCommLine destCommLine = destFaxCommon.CommLine;
            destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            destFaxCommon.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            destFaxCommon.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            destFaxCommon.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CInOutSide destInOutSide = destFaxCommon.InOutSide;
            destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            destFaxCommon.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            destFaxCommon.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CFaxSendMode destFaxSend = destFax.FaxSendMode;
            destFaxSend.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            destFaxSend.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            destFaxSend.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            destFaxSend.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            destFaxSend.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CTimer destTimer = destFaxSend.Timer;
            destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CTimeAccessValue destTime = destTimer.TimeAccessValue;
            destTime.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            destTime.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            destFaxSend.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            destFaxSend.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CCapability destCapa = destFax.IfaxMode.Capability;
            destCapa.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CResolutionCapability destResol = destCapa.ResolutionCapability;
            // The V611 resolution flags are strings and go through ChengeBoolean; the other
            // capability flags are copied as they are.
            destResol.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destResol.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destResol.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destResol.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destResol.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CPaperCapability destPaper = destCapa.PaperCapability;
            destPaper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destPaper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destPaper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CCompression destComp = destCapa.Compression;
            destComp.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destComp.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destComp.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destComp.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The edit flag is set last and is mapped through CCommon.GetEditFlag rather than
            // copied.
            destItem.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // The returned object is the one dest refers to after the call, so a caller using the
            // ref argument and one using the return value see the same object.
            return dest;
        }

        /// <summary>
        /// Turns a flag string into a bool. The empty string gives false, and any other text goes
        /// to System.Convert.ToBoolean, which accepts "True" or "False" in any letter case and
        /// throws FormatException on other text, so a value such as "1" fails.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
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
        /// <param name="sourceList">Source data</param>
        /// <returns>Converted data</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection retList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection();

            // Unlike CreateCollection, every source entry is converted here with no send-mode
            // filter, so the result has the same count and order as the source.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr sourceItem in sourceList)
            {
                retList.Add(Convert(sourceItem));
            }

            return retList;
        }

        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="source">Source data</param>
        /// <returns>Converted data</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr();
            // SetDefault(true) runs first, so any value the reflection copy does not touch keeps
            // its default.
            dest.SetDefault(true);
            object objdest = dest;
            // CTransferByReflection copies the source's values into the object behind objdest,
            // using the PropToField method.
            CTransferByReflection.Transfer(source, ref objdest, CTransferByReflection.CopyMethod.PropToField);
            // EditFlag is overwritten after the transfer, so the value mapped by
            // CCommon.GetEditFlag replaces whatever the reflection copy put there.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            // dest is returned rather than objdest, so the caller gets the object created above.
            return dest;
        }
        #endregion
    }
}
