/*
 * Converts V711 address-book entries into V401 entries, either as new objects or by writing over
 * entries already held in a V401 list. CreateCollection builds a fresh list and leaves out entries
 * whose send mode is group, Ifax or fax, using IsEnableSendMode as the filter. MoveCollection
 * instead pairs flagged source entries with flagged destination slots and refills those slots in
 * place. Both of these routes go through ConvertItem, which copies value by value and fixes a few
 * values, while the Convert overloads take an unfiltered reflection-based route; every route ends
 * by mapping the edit flag through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV401.Common;

using AddressV711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;
using ParamV711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter;
using TypeV711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine;

using AddressV401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address;
using ParamV401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter;
using TypeV401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV401.Address
{
    /// <summary>
    /// CAbbr Convert class
    /// </summary>
    public class CAbbr
    {
        #region CreateCollection
        /// <summary>
        /// convert collection.
        /// </summary>
        /// <param name="sourceList">DataObjectV711.Device.Address.CAbbrCollection</param>
        /// <returns>DataObjectV401.Device.Address.CAbbrCollection</returns>
        public static AddressV401.CAbbrCollection CreateCollection(AddressV711.CAbbrCollection sourceList)
        {
            AddressV401.CAbbrCollection ret = new AddressV401.CAbbrCollection();

            foreach (AddressV711.CAbbr source in sourceList)
            {
                // Reset to null for every item so that ConvertItem allocates a new entry instead
                // of overwriting the previous one; accepted items keep their source order, and an
                // empty source yields an empty list.
                AddressV401.CAbbr dest = null;
                if (IsEnableSendMode(source))
                {
                    // ConvertItem returns the entry it allocated through dest, and that entry is
                    // what is added.
                    ret.Add(ConvertItem(source, ref dest));
                }
            }

            return ret;
        }
        #endregion


        #region MoveCollection
        /// <summary>
        /// change request matching data into v40.1 address data.
        /// </summary>
        /// <param name="sourceList">address request collection.</param>
        /// <param name="destList">v401 address data</param>
        /// <param name="intStartIndex">start number of v401 address data.</param>
        /// <returns>currently  changed number of data.</returns>
        /// <remarks>
        /// sourceList and distList data is assumed that the corresponding sequence.
        /// </remarks>
        public static int MoveCollection(AddressV711.CAbbrCollection sourceList, ref AddressV401.CAbbrCollection destList, int intStartIndex)
        {
            // staDist holds the indexes of destination entries to be refilled and grows by one per
            // hit; sendCount is its length, and intKeyIndex counts the slots already filled and
            // becomes the return value.
            int[] staDist = null;
            int sendCount = 0;
            int intKeyIndex = 0;

            // destList is passed by ref but never reassigned; its entries are changed in place
            // through the indexer.
            AddressV401.CAbbrCollection destAddress = destList;
            // With intStartIndex at Count or beyond, nothing is scanned and 0 is returned.
            if (intStartIndex <= (destAddress.Count - 1))
            {
                // First pass: from intStartIndex to the end, record each destination index whose
                // flag is Appended or Modified. For example, with five entries, intStartIndex 1
                // and flags at indexes 1 to 4 of Appended, unflagged, Modified and Appended,
                // staDist becomes [1, 3, 4] and sendCount 3.
                for (int intLoop = intStartIndex; intLoop <= destAddress.Count - 1; intLoop++)
                {
                    // veriry new data
                    switch (destAddress[intLoop].EditFlag)
                    {
                        case TypeV401.EEditFlag.Appended:
                        case TypeV401.EEditFlag.Modified:
                            Array.Resize(ref staDist, sendCount + 1);
                            staDist[sendCount] = intLoop;
                            sendCount++;
                            break;
                    }
                }

                // Second pass runs only if a slot was found. Source entries flagged Appended,
                // Modified or Deleted that also pass the send-mode filter fill the slots in order.
                // In the example, eligible source entries flagged Deleted, Appended, Modified and
                // Appended go to indexes 1, 3 and 4, the fourth is dropped, and 3 is returned.
                if (sendCount > 0)
                {
                    foreach (AddressV711.CAbbr sourceItem in sourceList)
                    {
                        switch (sourceItem.EditFlag)
                        {
                            case TypeV711.EEditFlag.Appended:
                            case TypeV711.EEditFlag.Modified:
                            case TypeV711.EEditFlag.Deleted:

                                // The slot check comes first, so once every slot is used
                                // IsEnableSendMode is no longer called for the remaining source
                                // entries.
                                if (intKeyIndex < sendCount && IsEnableSendMode(sourceItem))
                                {
                                    // Eligible source items beyond the collected slots are not written; the
                                    // pairing relies on both lists being in the same order.
                                    AddressV401.CAbbr destItem = destAddress[staDist[intKeyIndex]];
                                    // destItem is not null here, so ConvertItem writes into the
                                    // existing destination entry instead of allocating a new one.
                                    ConvertItem(sourceItem, ref destItem);
                                    intKeyIndex++;
                                }
                                break;

                            default:
                                break;
                        }
                    }
                }
            }

            // The count of destination entries rewritten, never more than sendCount; it is also 0
            // when no destination entry from intStartIndex on is flagged Appended or Modified.
            return intKeyIndex;
        }
        #endregion

        /// <summary>
        /// check address GroupAbbr.
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        private static bool IsEnableSendMode(AddressV711.CAbbr source)
        {
            // Only the group, Ifax and fax send modes are rejected; every other value returned by
            // WhatIsMySendMode lets the entry through.
            TypeV711.SendModeType chkType = source.WhatIsMySendMode();
            switch (chkType)
            {
                case TypeV711.SendModeType.GroupAbbr:
                case TypeV711.SendModeType.Ifax:
                case TypeV711.SendModeType.Fax:
                    return false;
                default:
                    return true;
            }
        }

        #region ConvertGroupItem
        /// <summary>
        /// convert
        /// </summary>
        /// <param name="source">DataObjectV711.Device.Address.CAbbr</param>
        /// <param name="dest">DataObjectV401.Device.Address.CAbbr</param>
        /// <returns>DataObjectV401.Device.Address.CAbbr</returns>
        public static AddressV401.CAbbr ConvertItem(AddressV711.CAbbr source, ref AddressV401.CAbbr dest)
        {
            // With a null dest a new entry is allocated and, through ref, handed back to the
            // caller's variable; otherwise the given object is filled in place and that same
            // reference is returned.
            if (dest == null)
            {
                dest = new AddressV401.CAbbr();
            }

            AddressV401.CAbbr Data = dest;

            Data.AbbrNo = source.AbbrNo;
            Data.Name = source.Name;
            Data.SearchKey = source.SearchKey;
            Data.IsWellUse = source.IsWellUse;
            Data.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is the only sub-object replaced here: it takes the level from the
            // source but fixed values for UseReferLicence and ReferGroupNo. Every other nested
            // part below is written into objects that dest already holds, so those objects must
            // exist on dest.
            Data.ReferLicence = new ParamV401.CReferLicence();
            Data.ReferLicence.UseReferLicence = "Level";
            Data.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            Data.ReferLicence.ReferGroupNo = "0";   // When Unity, there is not this information.

            AddressV401.Parameter.CSendConfiguration SendConfiguration = Data.SendConfiguration;

            SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            ParamV401.CNotificationMode NotificationMode = SendConfiguration.NotificationMode;
            {
                NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            }

            ParamV401.CEmailInfo EmailInfo = SendConfiguration.EmailInfo;
            {
                EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            }

            SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            ParamV401.CAddressInfo AddressInfo = SendConfiguration.AddressInfo;
            {
                AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

                AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

                ParamV401.CFtpServerMode FtpServerMode = AddressInfo.FtpServerMode;
                {
                    FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                    FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                    FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                    FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                    FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                    FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                    FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                    FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
                }

                ParamV401.CSmbMode SmbMode = AddressInfo.SmbMode;
                {
                    SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                    SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                    SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                    SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
                }

                ParamV401.CBoxMode BoxMode = AddressInfo.BoxMode;
                {
                    BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                    BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
                }

                AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

                AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

                AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

                ParamV401.CIPAddressFaxMode IPAddressFaxMode = AddressInfo.IPAddressFaxMode;
                {
                    IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                    IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
                }

                ParamV401.CWebDavMode WebDavMode = AddressInfo.WebDavMode;
                {
                    WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                    WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                    WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                    WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                    WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                    WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                    WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
                }

                AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
                AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            }

            ParamV401.CFaxConfiguration FaxConfiguration = Data.FaxConfiguration;
            FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            ParamV401.CFaxCommonMode FaxCommonMode = FaxConfiguration.FaxCommonMode;
            {
                FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

                ParamV401.CCommLine CommLine = FaxCommonMode.CommLine;
                {
                    CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                    CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

                    // The destination line is copied as is, and for the source lines "Line3" and
                    // "Line4" the separate CommLine value is forced to "None". For any other line
                    // that value keeps whatever dest already held. The source Line must be
                    // non-null because Equals is called on it.
                    if (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") || source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4"))
                    {
                        CommLine.CommLine = "None";
                    }
                }

                FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

                ParamV401.CInOutSide InOutSide = FaxCommonMode.InOutSide;
                {
                    InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                    InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
                }

                FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
                FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            }

            ParamV401.CFaxSendMode FaxSendMode = FaxConfiguration.FaxSendMode;
            {
                FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
                FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

                ParamV401.CTimer Timer = FaxSendMode.Timer;
                {
                    Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

                    ParamV401.CTimeAccessValue TimeAccessValue = Timer.TimeAccessValue;
                    {
                        TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                        TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
                    }
                }

                FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            }

            ParamV401.CCapability Capability = FaxConfiguration.IfaxMode.Capability;
            {
                Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

                ParamV401.CResolutionCapability ResolutionCapability = Capability.ResolutionCapability;
                {
                    // V711 holds these resolution flags as strings and V401 holds them as
                    // booleans, so each one goes through ChengeBoolean.
                    ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                    ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                    ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                    ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                    ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
                }

                ParamV401.CPaperCapability PaperCapability = Capability.PaperCapability;
                {
                    PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                    PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                    PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
                }

                ParamV401.CCompression Compression = Capability.Compression;
                {
                    Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                    Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                    Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                    Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
                }
            }

            // The flag is mapped rather than copied because the two versions use separate enum
            // types, TypeV711 and TypeV401.
            Data.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion

        #region ChangeBooleanType
        /// <summary>
        /// change to Boolean type
        /// </summary>
        /// <param name="strParam">type string</param>
        /// <returns>bool value</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string means false. Otherwise Convert.ToBoolean accepts "True" or "False"
            // in any letter case with surrounding white space, so "true" gives true, while other
            // text such as "1" throws FormatException; a null string gives false.
            if (strParam == "")
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }
        #endregion


        #region Convert (Dest Factory)
        /// <summary>
        /// building interface
        /// </summary>
        /// <param name="sourceList">move form</param>
        /// <returns>DataObjectV401.Device.Address.CAbbrCollection</returns>
        public static AddressV401.CAbbrCollection Convert(AddressV711.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, no send-mode filter is applied here, so every source entry,
            // including group, Ifax and fax ones, is converted in source order.
            AddressV401.CAbbrCollection ret = new AddressV401.CAbbrCollection();

            foreach (AddressV711.CAbbr source in sourceList)
            {
                ret.Add(Convert(source));
            }
            return ret;
        }
        #endregion

        #region ConvertItem
        /// <summary>
        /// convert form DataObjectV711.Device.Address.CAbbr to DataObjectV401.Device.Address.CAbbr
        /// </summary>
        /// <param name="source">DataObjectV711.Device.Address.CAbbr</param>
        /// <returns>DataObjectV401.Device.Address.CAbbr</returns>
        public static AddressV401.CAbbr Convert(AddressV711.CAbbr source)
        {
            AddressV401.CAbbr dest = new AddressV401.CAbbr();
            // Defaults are set before the transfer, so whatever the reflection transfer in
            // FieldToProp mode does not set stays as SetDefault left it.
            dest.SetDefault(true);
            // Transfer takes its target as an object by ref, hence the object local; the method
            // returns dest, not target.
            object target = dest;
            CTransferByReflection.Transfer(source, ref target, CTransferByReflection.CopyMethod.FieldToProp);
            // Assigned after the transfer so that the mapped V401 flag replaces anything the
            // transfer wrote to EditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
        #endregion
    }
}
