/*
 * Converts CAbbr entries from the V34 data model to V40. ConvertItem is the core mapper: it copies
 * fields one by one into a new or supplied V40 entry, fixes the reference licence to level mode
 * and maps the edit flag. CreateCollection builds a fresh list from entries whose send mode is
 * registered. MoveCollection instead reuses existing V40 slots marked Modified or Deleted from a
 * start index, overwriting them in order with changed V34 entries. Convert offers a second path
 * that copies matching properties by reflection over defaults and keeps every entry regardless of
 * send mode.
 */
using System;

using V34Address = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address;
using V34Common = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common;

using V40Address = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter;
using V40Common = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common;

using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V34toV40.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V34toV40.Address
{
    /// <summary>
    /// Class that converts CAbbr Class.
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// The method that makes collection that Abbreviation information List.
        /// </summary>
        /// <param name="sourceList">Convert source</param>
        /// <returns>CAbbrCollection</returns>
        public static V40Address.CAbbrCollection CreateCollection(V34Address.CAbbrCollection sourceList)
        {
            // Entries rejected by IsEnableSendMode are dropped, so the result can be shorter than
            // sourceList and positions need not line up; an empty source gives an empty list.
            V40Address.CAbbrCollection destList = new V40Address.CAbbrCollection();

            foreach (V34Address.CAbbr source in sourceList)
            {
                // dest is reset to null on every pass, so ConvertItem creates a new V40 entry each
                // time instead of overwriting the previous one.
                V40Address.CAbbr dest = null;
                if (IsEnableSendMode(source))
                {
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return destList;
        }

        /// <summary>
        /// The method that makes collection that Abbreviation information List.
        /// </summary>
        /// <param name="sourceList">Convert source</param>
        /// <param name="destList">Transfer destination</param>
        /// <param name="intStartIndex">start position of transfer destination List</param>
        public static int MoveCollection(V34Address.CAbbrCollection sourceList, ref V40Address.CAbbrCollection destList, int intStartIndex)
        {
            // AbbrNoArray collects destination indexes that may be overwritten, i counts them, and
            // j counts the slots actually filled, which becomes the return value.
            int[] AbbrNoArray = null;
            int i = 0;//Number of additions、And how many cases have changed
            int j = 0;
            
            // The scan only runs when at least one destination item lies at or after
            // intStartIndex; with none, nothing is changed and 0 is returned.
            if (intStartIndex < destList.Count)
            {

                #region "make indexes for moving destination Add/Del/Change"

                // Only slots flagged Modified or Deleted are reusable; every other flag falls to
                // default and is skipped. Example: with five items, intStartIndex 2, and flags at
                // indexes 2, 3 and 4 of Modified, some other flag and Deleted, AbbrNoArray ends as
                // [2, 4] and i is 2.
                for (int CurIdx = intStartIndex; CurIdx <= (destList.Count - 1); CurIdx++)
                {
                    switch (destList[CurIdx].EditFlag)
                    {
                        case V40Common.CEnumDefine.EEditFlag.Modified:
                        case V40Common.CEnumDefine.EEditFlag.Deleted:
                            int[] TmpAbbrNo = AbbrNoArray;

                            // The array grows by one per match: a new array of length i + 1 is
                            // allocated and the earlier indexes copied in, so the indexes stay in
                            // ascending order.
                            AbbrNoArray = new int[i + 1];

                            if (TmpAbbrNo != null)
                            {
                                // TmpAbbrNo holds exactly i items, so Math.Min always resolves to
                                // its length and every earlier index is copied.
                                Array.Copy(TmpAbbrNo, AbbrNoArray, Math.Min(i + 1, TmpAbbrNo.Length));
                            }

                            // The new last element records the current index, and i then advances
                            // to the next free position.
                            AbbrNoArray[i] = CurIdx;

                            i++;
                        
                            break;
                        default:
                            break;
                    }
                }
                #endregion

                #region "Convert the changed parts for each. group cal not done."

                // With no reusable slot, nothing is converted and 0 is returned, even if
                // sourceList holds changed entries.
                if (i > 0)
                {
                    foreach (V34Address.CAbbr source in sourceList)
                    {
                        // Stops once every recorded slot has been filled; any further changed
                        // source entries are left unconverted.
                        if (j >= i)
                        {
                            break;
                        }
                        // Only appended, modified or deleted source entries are carried over, and
                        // only if their send mode is registered. Continuing the example, suppose
                        // the sources are flagged Appended (registered), some other flag, Modified
                        // (not registered) and Deleted (registered). The first fills slot 2 and
                        // the last fills slot 4, returning 2.
                        switch (source.EditFlag)
                        {
                            case V34Common.CEnumDefine.EEditFlag.Appended:
                            case V34Common.CEnumDefine.EEditFlag.Modified:
                            case V34Common.CEnumDefine.EEditFlag.Deleted:
                                // A changed entry whose send mode is unregistered is skipped
                                // without using up a slot.
                                if (IsEnableSendMode(source))
                                {
                                    // Slots are taken in ascending index order as source entries
                                    // are met in list order, so the j-th accepted source always
                                    // lands in the j-th recorded slot.
                                    V40Address.CAbbr destItem = destList[AbbrNoArray[j]];
                                    // destItem is non-null, so ConvertItem writes into the
                                    // existing list element in place. Fields it does not set keep
                                    // their old values, and the slot's edit flag becomes the
                                    // source's mapped flag.
                                    ConvertItem(source, ref destItem);

                                    j++;
                                }

                                break;
                            default:
                                break;
                        }
                    }
                }
                #endregion 
            }

            // j can be smaller than i when there are fewer eligible source entries than reusable
            // slots; the unfilled slots keep their old contents and flags.
            return j;
        }
        /// <summary>
        /// Method to see if the send mode corresponding to V4.
        /// </summary>
        /// <param name="source">CAbbr</param>
        /// <returns>Available : true</returns>
        private static bool IsEnableSendMode(V34Address.CAbbr source)
        {
            // Entries whose send mode is NotRegistered are rejected, and every other mode is
            // accepted.
            V34Common.CEnumDefine.SendModeType enumtype = source.WhatIsMySendMode();

            if ((V34Common.CEnumDefine.SendModeType.NotRegistered == enumtype) ||
                (V34Common.CEnumDefine.SendModeType.NotRegistered == enumtype) ||
                (V34Common.CEnumDefine.SendModeType.NotRegistered == enumtype)
                )
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// The method that converts CAbbr Class.
        /// </summary>
        /// <param name="source">Convert source</param>
        /// <param name="dest">Convert destination</param>
        /// <returns>CAbbr</returns>
        public static V40Address.CAbbr ConvertItem(V34Address.CAbbr source, ref V40Address.CAbbr dest)
        {
            // A null dest produces a new entry, which the caller receives back through the ref
            // parameter; a non-null dest is updated in place.
            if (dest == null)
            {
                dest = new V40Address.CAbbr();

            }

            // result and dest refer to the same object, so assignments through either name land in
            // the returned entry.
            V40Address.CAbbr result = dest;

            result.AbbrNo = source.AbbrNo;
            result.Name = source.Name;
            result.SearchKey = source.SearchKey;
            result.IsWellUse = source.IsWellUse;
            result.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence settings
            result.ReferLicence = new CReferLicence();
            // ReferLicence is always replaced with a new object. Usage is fixed to the string
            // Level and the group number to 0, and only ReferPossibleLevel comes from the source;
            // the V34 group and usage values are not read.
            result.ReferLicence.UseReferLicence = "Level";
            result.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            result.ReferLicence.ReferGroupNo = "0";

            #region "SendConfiguration setting"

            // From here on the code writes into nested objects already held by result rather than
            // replacing them. SendConfiguration and each sub-object reached below must already be
            // non-null on dest, as must every matching source object. Otherwise a
            // NullReferenceException is thrown partway, leaving dest partly written.
            CSendConfiguration dstSendConf = result.SendConfiguration;
            dstSendConf.SendGroup = source.SendConfiguration.SendGroup;

            // dest.SendConfiguration.NotificationMode setting
            CNotificationMode tmpNotificationMode = dstSendConf.NotificationMode;
            tmpNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            tmpNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            // dest.SendConfiguration.EmailInfo setting
            CEmailInfo tmpEmailInfo = dstSendConf.EmailInfo;
            tmpEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            tmpEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            dstSendConf.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // dest.SendConfiguration.AddressInfo setting
            CAddressInfo addressInfo = dstSendConf.AddressInfo;
            // Address details for every transport are copied regardless of which send mode is
            // selected, so unused modes carry their source values across too.
            addressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            addressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // dest.SendConfiguration.AddressInfo.FtpServerMode setting
            CFtpServerMode tmpFtpServerMode = addressInfo.FtpServerMode;
            tmpFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            tmpFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            tmpFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            tmpFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            tmpFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            tmpFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            tmpFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            tmpFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            // dest.SendConfiguration.AddressInfo.SmbMode setting
            CSmbMode tmpSmbMode = addressInfo.SmbMode;
            tmpSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            tmpSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            tmpSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            tmpSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            // dest.SendConfiguration.AddressInfo.BoxMode setting
            CBoxMode tmpBoxMode = addressInfo.BoxMode;
            tmpBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            tmpBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            // dest.SendConfiguration.AddressInfo.FaxMode setting
            addressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            // dest.SendConfiguration.AddressInfo.IfaxMode setting
            addressInfo.IfaxMode.ToInfo =
                source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            // dest.SendConfiguration.AddressInfo.SipFaxMode setting
            addressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            // dest.SendConfiguration.AddressInfo.IPAddressFaxMode setting
            CIPAddressFaxMode tmpIPAddressFaxMode = addressInfo.IPAddressFaxMode;
            tmpIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            tmpIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            addressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            addressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            addressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            addressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            addressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            addressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            #endregion

            #region "FaxConfiguration setting"

            // Fax settings follow the same pattern: each nested object of result is fetched once
            // and its fields are overwritten from the matching source path.
            CFaxConfiguration dstFaxConf = result.FaxConfiguration;

            // dest.FaxConfiguration.NetworkFaxMode setting
            dstFaxConf.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            // dest.FaxConfiguration.FaxCommonMode setting
            CFaxCommonMode tmpFaxCommonMode = dstFaxConf.FaxCommonMode;
            tmpFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            // dest.FaxConfiguration.FaxCommonMode.CommLine setting
            CCommLine tmpCommLine = tmpFaxCommonMode.CommLine;
            tmpCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            tmpCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            tmpFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            tmpFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            tmpFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            // dest.FaxConfiguration.FaxCommonMode.InOutSide setting
            CInOutSide tmpInOutSide = tmpFaxCommonMode.InOutSide;
            tmpInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            tmpInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            tmpFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            tmpFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            // dest.FaxConfiguration.FaxSendMode setting
            CFaxSendMode tmpFaxSendMode = dstFaxConf.FaxSendMode;

            tmpFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            tmpFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            tmpFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            tmpFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            tmpFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            // dest.FaxConfiguration.FaxSendMode.Timer setting
            CTimer tmpTimer = tmpFaxSendMode.Timer;
            tmpTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            // dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue setting
            CTimeAccessValue tmpTimeAccessValue = tmpTimer.TimeAccessValue;
            tmpTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            tmpTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            tmpFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            tmpFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            // dest.FaxConfiguration.IfaxMode.Capability setting
            CCapability tmpCapability = dest.FaxConfiguration.IfaxMode.Capability;
            tmpCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            // dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability setting
            CResolutionCapability tmpResolutionCapability =
                tmpCapability.ResolutionCapability;
            // The V34 resolution flags are strings while the V40 ones are bool, so each one is
            // converted through ChengeBoolean.
            tmpResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            tmpResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            tmpResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            tmpResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            tmpResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            // dest.FaxConfiguration.IfaxMode.Capability.PaperCapability setting
            CPaperCapability tmpPaperCapability = tmpCapability.PaperCapability;
            tmpPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            tmpPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            tmpPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            // dest.FaxConfiguration.IfaxMode.Capability.Compression setting
            CCompression tmpCompression = tmpCapability.Compression;
            tmpCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            tmpCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            tmpCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            tmpCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            #endregion

            // Edit flag settings
            result.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // The edit flag is mapped just above, after every field copy, so the returned entry
            // carries the V40 counterpart of the source flag.
            return dest;
        }

        /// <summary>
        /// ChengeBoolean
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string counts as false rather than being passed to the parser.
            if (strParam == "")
            {
                return false;
            }
            else
            {
                // Other strings go to Convert.ToBoolean, which accepts True or False in any letter
                // case with surrounding white space and returns false for null. It throws
                // FormatException for anything else, such as 1, and that aborts the whole
                // ConvertItem call.
                return System.Convert.ToBoolean(strParam);
            }
        }
        /// <summary>
        /// The method that converts CAbbr Class.
        /// </summary>
        /// <param name="sourceList">Convert source</param>
        /// <returns>Converted CAbbr Class</returns>
        public static V40Address.CAbbrCollection Convert(V34Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, no send-mode filter is applied: every source entry is
            // converted, so the output has the same count and order as sourceList.
            V40Address.CAbbrCollection destList = new V40Address.CAbbrCollection();

            foreach (V34Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// The method that converts CAbbr Class.
        /// </summary>
        /// <param name="source">Convert source</param>
        /// <returns>Converted CAbbr Class</returns>
        public static V40Address.CAbbr Convert(V34Address.CAbbr source)
        {
            V40Address.CAbbr dest = new V40Address.CAbbr();
            // Defaults are set before the copy, so any V40 property that the reflection copy does
            // not fill keeps its default value.
            dest.SetDefault(true);  // Set default

            // The reflection helper takes an object by ref, so dest is held in an object variable.
            // V40 CAbbr is a reference type, as the null checks above show, so both names refer to
            // the same instance and the copied values appear on dest.
            object objDest = dest;                  //Enabling reflection methods；「ref」No parameters

            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.PropToProp);

            // The edit flag is set after the reflection copy and mapped through GetEditFlag
            // because the V34 and V40 edit-flag enums are separate types; this overrides whatever
            // the copy left there.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V34toV40.Common.CCommon.GetEditFlag(source.EditFlag);     // Copy property value

            return dest;
        }
    }
}
