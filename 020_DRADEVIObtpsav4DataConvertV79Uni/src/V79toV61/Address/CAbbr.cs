/*
 * Converts address-book short-dial entries from the 7.9 data objects into 6.1 objects, either into
 * new collections or by writing over existing 6.1 entries. CreateCollection and MoveCollection
 * keep only entries whose send mode is not NotRegistered and copy each one field by field through
 * ConvertItem. The two Convert overloads instead copy every entry by reflection onto a defaulted
 * 6.1 object. Every path ends by mapping EditFlag through CCommon.GetEditFlag. MoveCollection
 * changes the 6.1 objects already held in the destination list and adds nothing to it.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DataObjectV61 = DRADEVIO.bt.psa.v4.DataObjectV61;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV61.Address
{
    /// <summary>
    /// Stateless set of static converters; nothing is kept between calls, so the methods may be
    /// called in any order.
    /// </summary>
    public class CAbbr
    {
        #region Public Method

        /// <summary>
        /// Builds a fresh 6.1 collection holding one new converted item for each source entry that
        /// passes IsEnableSendMode, in source order; entries with send mode NotRegistered are
        /// dropped, so the result can be shorter than the source.
        /// </summary>
        public static DataObjectV61.Device.Address.CAbbrCollection CreateCollection(
            CAbbrCollection sourceList)
        {
            DataObjectV61.Device.Address.CAbbrCollection destList =
                new DataObjectV61.Device.Address.CAbbrCollection();
            foreach (DataObjectV79.Device.Address.CAbbr source in sourceList)
            {
                // Declared inside the loop so each pass hands ConvertItem a null reference and
                // gets a new object; if it were declared outside, the second pass would overwrite
                // the object added on the first pass and add it again.
                DataObjectV61.Device.Address.CAbbr destTemp = null;
                if (IsEnableSendMode(source))
                {
                    // ConvertItem returns the same object it stores in destTemp, so the newly
                    // created item is what gets added.
                    destList.Add(ConvertItem(source, ref destTemp));
                }
            }

            return destList;
        }
        #endregion
        #region Public Method

        /// <summary>
        /// Reuses existing 6.1 slots instead of appending: from intStartIndex on, every destination
        /// item flagged Modified or Deleted becomes a free slot, and enabled source items flagged
        /// Registered or Appended are written into those slots in order. Returns how many slots
        /// were filled. Example: destination flags from index 2 are Modified, Appended, Deleted,
        /// giving slots [2, 4]; sources A Registered, B Modified, C Appended, D Appended fill slot
        /// 2 with A and slot 4 with C, skip B by flag and D for lack of slots, and return 2.
        /// </summary>
        public static int MoveCollection(CAbbrCollection sourceList,
            ref DataObjectV61.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Indices of the free destination slots, grown by one element per slot found;
            // intOffsetIndexCount is its used length, and intoffsetIndex is the next slot to fill,
            // which doubles as the return value.
            int[] intOffsetIndex = null;
            int intOffsetIndexCount = 0;
            int intoffsetIndex = 0;

            int i;
            // The list is changed only through the objects it already holds; destList itself is
            // never reassigned, so the caller's reference stays the same.
            DataObjectV61.Device.Address.CAbbrCollection dest = destList;

            // Nothing is moved unless at least one slot remains from intStartIndex; a start index
            // equal to the last position still checks that last slot.
            if (intStartIndex <= (dest.Count - 1))
            {
                for (i = intStartIndex; i <= dest.Count - 1; i++)
                {
                    switch (dest[i].EditFlag)
                    {
                        case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            {
                                int[] offset = intOffsetIndex;
                                // Grows the array by exactly one element and copies the earlier
                                // slot indices across, so intOffsetIndex always has length
                                // intOffsetIndexCount after the append below.
                                intOffsetIndex = new int[intOffsetIndexCount + 1];
                                if (offset != null)
                                {
                                    Array.Copy(offset, intOffsetIndex,
                                        Math.Min(intOffsetIndexCount + 1, offset.Length));
                                }

                                intOffsetIndex[intOffsetIndexCount] = i;
                                intOffsetIndexCount++;

                                break;
                            }
                        case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered:
                        case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended:
                        default:
                            {
                                break;
                            }
                    }
                }

                // With no free slots the source list is not even read and the method returns 0.
                if (intOffsetIndexCount > 0)
                {
                    // Source flags are the 7.9 EEditFlag values, while the destination scan above
                    // used the 6.1 enum.
                    foreach (DataObjectV79.Device.Address.CAbbr source in sourceList)
                    {
                        switch (source.EditFlag)
                        {
                            case CEnumDefine.EEditFlag.Registered:
                            case CEnumDefine.EEditFlag.Appended:
                                {
                                    // Once every slot is used, later Registered or Appended
                                    // sources are skipped without error; the caller can compare
                                    // the return value with its own count to find entries that
                                    // were not placed.
                                    if (IsEnableSendMode(source) && intoffsetIndex < intOffsetIndexCount)
                                    {
                                        // The existing destination object is passed in, so
                                        // ConvertItem overwrites it in place, including its
                                        // EditFlag, rather than creating a new one.
                                        DataObjectV61.Device.Address.CAbbr destTmp =
                                            dest[intOffsetIndex[intoffsetIndex]];
                                        ConvertItem(source, ref destTmp);
                                        intoffsetIndex++;
                                    }

                                    break;
                                }
                            default:
                                {
                                    break;
                                }
                        }
                    }
                }
            }

            // Equals the number of slots filled, from 0 up to intOffsetIndexCount.
            return intoffsetIndex;
        }

        #endregion

        /// <summary>
        /// Only the NotRegistered send mode excludes an entry; every other value, including any
        /// added later to the enum, counts as sendable.
        /// </summary>
        private static Boolean IsEnableSendMode(DataObjectV79.Device.Address.CAbbr source)
        {
            switch (source.WhatIsMySendMode())
            {
                case CEnumDefine.SendModeType.NotRegistered:
                    return false;
                default:
                    return true;
            }
        }
        #region static public Method

        /// <summary>
        /// Copies one 7.9 entry into dest field by field and returns dest. A null dest is replaced
        /// with a new 6.1 object, and the ref lets the caller see it. The nested objects of dest
        /// (SendConfiguration, AddressInfo, FaxConfiguration and their children) are written into
        /// rather than replaced, so they must already exist on dest; ReferLicence is the only
        /// sub-object created here.
        /// </summary>
        public static DataObjectV61.Device.Address.CAbbr ConvertItem(
            DataObjectV79.Device.Address.CAbbr source, ref DataObjectV61.Device.Address.CAbbr dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV61.Device.Address.CAbbr();
            }

            DataObjectV61.Device.Address.CAbbr destClass = dest;

            destClass.AbbrNo = source.AbbrNo;
            destClass.Name = source.Name;
            destClass.SearchKey = source.SearchKey;
            destClass.IsWellUse = source.IsWellUse;
            destClass.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is rebuilt rather than copied: UseReferLicence is always "Level" and
            // ReferGroupNo always "0", and only ReferPossibleLevel is taken from the source, so
            // any group-based licence setting in the source is not carried over.
            destClass.ReferLicence = new DataObjectV61.Device.Address.Parameter.CReferLicence();
            destClass.ReferLicence.UseReferLicence = "Level";
            destClass.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            destClass.ReferLicence.ReferGroupNo = "0";

            // The local aliases below point at the destination's existing sub-objects, so
            // assigning through them changes dest directly.
            DataObjectV61.Device.Address.Parameter.CSendConfiguration destSC = destClass.SendConfiguration;
            destSC.SendGroup = source.SendConfiguration.SendGroup;

            DataObjectV61.Device.Address.Parameter.CNotificationMode destNM = destSC.NotificationMode;
            destNM.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destNM.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            DataObjectV61.Device.Address.Parameter.CEmailInfo destSCEI = destSC.EmailInfo;
            destSCEI.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destSCEI.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            destSC.TargetAddressType = source.SendConfiguration.TargetAddressType;

            DataObjectV61.Device.Address.Parameter.CAddressInfo destAI = destSC.AddressInfo;
            destAI.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            destAI.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            DataObjectV61.Device.Address.Parameter.CFtpServerMode destASfm = destAI.FtpServerMode;
            destASfm.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destASfm.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destASfm.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destASfm.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destASfm.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destASfm.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destASfm.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destASfm.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            DataObjectV61.Device.Address.Parameter.CSmbMode destASsm = destAI.SmbMode;
            destASsm.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destASsm.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destASsm.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destASsm.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            DataObjectV61.Device.Address.Parameter.CBoxMode destABm = destAI.BoxMode;
            destABm.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destABm.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            destAI.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            destAI.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            destAI.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            DataObjectV61.Device.Address.Parameter.CIPAddressFaxMode destIIfm = destAI.IPAddressFaxMode;
            destIIfm.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destIIfm.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            DataObjectV61.Device.Address.Parameter.CWebDavMode destAWm = destAI.WebDavMode;
            destAWm.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destAWm.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destAWm.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destAWm.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destAWm.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destAWm.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destAWm.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            destAI.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            destAI.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            destAI.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            destAI.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destAI.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destAI.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            destAI.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            DataObjectV61.Device.Address.Parameter.CFaxConfiguration destFC = destClass.FaxConfiguration;
            destFC.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            DataObjectV61.Device.Address.Parameter.CFaxCommonMode destFCm = destFC.FaxCommonMode;
            destFCm.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            DataObjectV61.Device.Address.Parameter.CCommLine destFCmCl = destFCm.CommLine;
            destFCmCl.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            destFCmCl.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            destFCm.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            destFCm.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            destFCm.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            DataObjectV61.Device.Address.Parameter.CInOutSide destFCmIo = destFCm.InOutSide;
            destFCmIo.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destFCmIo.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            destFCm.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            destFCm.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            DataObjectV61.Device.Address.Parameter.CFaxSendMode destFCs = destFC.FaxSendMode;
            destFCs.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            destFCs.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            destFCs.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            destFCs.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            destFCs.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            DataObjectV61.Device.Address.Parameter.CTimer destFCsT = destFCs.Timer;
            destFCsT.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            DataObjectV61.Device.Address.Parameter.CTimeAccessValue destFCsTtav = destFCsT.TimeAccessValue;
            destFCsTtav.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            destFCsTtav.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            destFCs.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            destFCs.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            DataObjectV61.Device.Address.Parameter.CCapability destFCic = destFC.IfaxMode.Capability;
            destFCic.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            DataObjectV61.Device.Address.Parameter.CResolutionCapability destFCicr = destFCic.ResolutionCapability;
            // The 7.9 resolution flags are strings, while the 6.1 ones are booleans; ChengeBoolean
            // converts each of them.
            destFCicr.IsResol200_100 =
                CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability
                    .Resol200_100);
            destFCicr.IsResol200_200 =
                CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability
                    .Resol200_200);
            destFCicr.IsResol300_300 =
                CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability
                    .Resol300_300);
            destFCicr.IsResol400_400 =
                CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability
                    .Resol400_400);
            destFCicr.IsResol600_600 =
                CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability
                    .Resol600_600);

            DataObjectV61.Device.Address.Parameter.CPaperCapability destFCicp = destFCic.PaperCapability;
            destFCicp.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destFCicp.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destFCicp.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            DataObjectV61.Device.Address.Parameter.CCompression destFCic2 = destFCic.Compression;
            destFCic2.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destFCic2.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destFCic2.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destFCic2.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // Set last, so the converted item carries the mapped source flag whatever flag an
            // existing dest had before.
            destClass.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// Unlike CreateCollection, this converts every source entry with no send-mode filter,
        /// using the reflection-based single-item Convert.
        /// </summary>
        public static DataObjectV61.Device.Address.CAbbrCollection Convert(
            CAbbrCollection sourceList)
        {
            DataObjectV61.Device.Address.CAbbrCollection destList =
                new DataObjectV61.Device.Address.CAbbrCollection();
            foreach (DataObjectV79.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(CAbbr.Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// Makes a new 6.1 entry, fills it with defaults, then copies the source onto it with
        /// CTransferByReflection in FieldToProp mode; members the transfer does not set keep their
        /// default values.
        /// </summary>
        public static DataObjectV61.Device.Address.CAbbr Convert(DataObjectV79.Device.Address.CAbbr source)
        {
            DataObjectV61.Device.Address.CAbbr dest = new DataObjectV61.Device.Address.CAbbr();
            // Defaults are applied before the transfer so that the transfer overwrites them
            // wherever the source supplies a value.
            dest.SetDefault(true);

            {
                // The transfer takes its target as a ref object parameter, which needs a variable
                // declared as object; dest itself cannot be passed by ref there.
                object OpCast = dest;
                CTransferByReflection.Transfer(source, ref OpCast,
                    CTransferByReflection.CopyMethod.FieldToProp);
            }

            // Assigned after the transfer, so the flag is always the one mapped by GetEditFlag,
            // whatever the reflection copy wrote into it.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// An empty string gives false; any other text goes to Convert.ToBoolean, which accepts
        /// "True" or "False" in any letter case, returns false for null and throws FormatException
        /// for anything else, such as "1".
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            if (strParam == "")
            {
                return false;
            }

            // Qualified as System.Convert because inside this class the plain name Convert would
            // resolve to the class's own Convert overloads.
            return System.Convert.ToBoolean(strParam);
        }
        #endregion
    }
}
