// Written from the V612toV79 copy of this class in DataConvertV79 (020), read as V7.16.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V612toV716.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V612toV716.Address
{
    using SourceCAbbr = DataObjectV612.Device.Address.CAbbr;
    using DestCAbbr = DataObjectV716.Device.Address.CAbbr;
    using SourceCAbbrCollection = DataObjectV612.Device.Address.CAbbrCollection;
    using DestCAbbrCollection = DataObjectV716.Device.Address.CAbbrCollection;
    using SourceEditFlag = DataObjectV612.Device.Common.CEnumDefine.EEditFlag;
    using DestEditFlag = DataObjectV716.Device.Common.CEnumDefine.EEditFlag;
    using SourceSendModeType = DataObjectV612.Device.Common.CEnumDefine.SendModeType;
    using DestParameter = DataObjectV716.Device.Address.Parameter;

    /// <summary>
    /// Converts V6.12 Abbr entries into V7.16 ones in two ways. CreateCollection, MoveCollection
    /// and ConvertItem copy the fields one by one. Convert overlays a reflection copy onto freshly
    /// defaulted objects.
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// Builds a new V7.16 collection that holds only source entries whose send mode passes
        /// IsEnableSendMode, kept in source order. Entries whose send mode is NotRegistered are
        /// dropped, so the result can be shorter than the source.
        /// </summary>
        public static DestCAbbrCollection CreateCollection(SourceCAbbrCollection sourceList)
        {
            var destList = new DestCAbbrCollection();
            foreach (SourceCAbbr convertSource in sourceList)
            {
                // Reset to null on every pass, so ConvertItem always allocates a fresh destination
                // object for each entry and no object is shared between list slots.
                DestCAbbr convertDest = null;

                // 除外プログラムキーならば対象外
                if (IsEnableSendMode(convertSource))
                {
                    // ConvertItem returns the object it filled, and that object is what gets added
                    // to the list.
                    destList.Add(ConvertItem(convertSource, ref convertDest));
                }
            }
            return destList;
        }

        /// <summary>
        /// Overwrites, in place, existing destination entries at or after intStartIndex whose flag
        /// is Appended or Modified, using eligible source entries in order. It returns how many
        /// entries were overwritten. Example: destList flags [Registered, Appended, Appended,
        /// Registered, Modified] with intStartIndex 2 collect slots 2 and 4, and slot 1 is skipped
        /// because it lies before the start. Three eligible source entries then fill slot 2 and
        /// slot 4, the third is ignored, and the method returns 2.
        /// </summary>
        public static int MoveCollection(SourceCAbbrCollection sourceList, ref DestCAbbrCollection destList, int intStartIndex)
        {
            // Positions in destList that may be overwritten, in ascending order. It stays null
            // until the first match is found.
            int[] listIndex = null;
            // Number of valid entries in listIndex, which always equals its length.
            int ListCount = 0;
            // Count of slots already overwritten. It also indexes the next slot in listIndex to
            // fill, and it is the return value.
            int destListSendCount = 0;

            // When intStartIndex is past the end, nothing is touched and 0 is returned. An empty
            // destList gives Count - 1 = -1, so any start index of 0 or more skips the work.
            if (intStartIndex <= destList.Count - 1)
            {
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    DestEditFlag a = destList[i].EditFlag;
                    // Only Appended or Modified destination entries can be replaced. Registered,
                    // Deleted and the other flags are left as they are.
                    if ((a == DestEditFlag.Appended || a == DestEditFlag.Modified))
                    {
                        //データ差し替え対象データ
                        int[] intTemp;
                        intTemp = listIndex;
                        // Grows the index array by exactly one slot per match, copying the old
                        // contents across. For example, when the third match arrives, the old
                        // length-2 array is copied into a new length-3 array and the match goes in
                        // slot 2.
                        listIndex = new int[ListCount + 1];

                        if (intTemp != null)
                        {
                            // intTemp.Length equals ListCount here, so the Min resolves to
                            // ListCount and every earlier index is kept.
                            Array.Copy(intTemp, listIndex, Math.Min(ListCount + 1, intTemp.Length));
                        }

                        listIndex[ListCount] = i;
                        ListCount++;
                    }
                }

                // With no replaceable slots, the source is not read at all and 0 is returned.
                if (ListCount > 0)
                {
                    foreach (SourceCAbbr a in sourceList)
                    {
                        // Only source entries flagged Registered, Appended or Modified are used.
                        // Deleted, NotRegistered and the error flags are passed over without using
                        // up a destination slot.
                        if ((a.EditFlag == SourceEditFlag.Registered || a.EditFlag == SourceEditFlag.Appended || a.EditFlag == SourceEditFlag.Modified))
                        {
                            // The second test stops filling once every collected slot is used.
                            // Later eligible source entries are still visited but change nothing.
                            if (IsEnableSendMode(a) && destListSendCount < ListCount)
                            {
                                // destTemp refers to the object already stored in destList, so
                                // ConvertItem writes into that stored entry and the list slot does
                                // not need to be reassigned.
                                DestCAbbr destTemp = destList[listIndex[destListSendCount]];
                                ConvertItem(a, ref destTemp);
                                destListSendCount++;  //～変換可能なトラックまで送る
                            }
                        }
                    }
                }
            }
            // Equals min(number of eligible, sendable source entries, number of replaceable
            // destination slots).
            return destListSendCount;
        }

        /// <summary>
        /// 送信対象の宛先かどうか
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        private static bool IsEnableSendMode(SourceCAbbr source)
        {
            // The only send mode excluded is NotRegistered. Every other value, including any added
            // later to the enum, counts as sendable through the default branch.
            switch (source.WhatIsMySendMode())
            {
                // 選択プログラムキーは送信対象外
                case SourceSendModeType.NotRegistered:
                    return false;

                default:
                    return true;
            }
        }
        /// <summary>
        /// Fills dest from source and returns it. When dest is null, a new object is created and
        /// handed back through the ref parameter. When dest is not null, the nested parts below are
        /// written into the objects dest already holds, so those parts must be non-null or a
        /// NullReferenceException follows. ReferLicence is the exception: it is always replaced
        /// with a new object.
        /// </summary>
        public static DestCAbbr ConvertItem(SourceCAbbr source, ref DestCAbbr dest)
        {
            if (dest == null)
            {
                dest = new DestCAbbr();
            } 
            // Top-level identity and flag fields are copied straight across with no conversion.
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence
            dest.ReferLicence = new DataObjectV716.Device.Address.Parameter.CReferLicence();
            // UseReferLicence and ReferGroupNo are set to fixed literals rather than copied from
            // the source. Only ReferPossibleLevel comes from the V6.12 entry.
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            // SendConfiguration
            DestParameter.CSendConfiguration destSendConfiguration = dest.SendConfiguration;
            // SendConfiguration is written field by field into the destination's existing object
            // instead of being replaced, so any field not listed here keeps its prior value.
            destSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            DestParameter.CNotificationMode destSendConfigurationNotificationMode = destSendConfiguration.NotificationMode;
            destSendConfigurationNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destSendConfigurationNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            DestParameter.CEmailInfo destSendConfigurationEmailInfo = destSendConfiguration.EmailInfo;
            destSendConfigurationEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destSendConfigurationEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            destSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // AddressInfo
            DestParameter.CAddressInfo destSendConfigurationAddressInfo = destSendConfiguration.AddressInfo;
            // Each address mode below (FTP server, SMB, box, fax, I-fax, SIP fax, IP-address fax,
            // WebDAV) is copied member by member into the matching existing sub-object of
            // AddressInfo.
            destSendConfigurationAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            destSendConfigurationAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            {
                // FtpServerMode
                DestParameter.CFtpServerMode destAddressFTpSvr = destSendConfigurationAddressInfo.FtpServerMode;
                destAddressFTpSvr.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                destAddressFTpSvr.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                destAddressFTpSvr.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                destAddressFTpSvr.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                destAddressFTpSvr.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                destAddressFTpSvr.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                destAddressFTpSvr.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                destAddressFTpSvr.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

                // SmbMode
                DestParameter.CSmbMode destAddressSmb = destSendConfigurationAddressInfo.SmbMode;
                destAddressSmb.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                destAddressSmb.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                destAddressSmb.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                destAddressSmb.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
                DestParameter.CBoxMode destAddressBox = destSendConfigurationAddressInfo.BoxMode;

                // BoxMode
                destAddressBox.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                destAddressBox.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

                // FaxMode
                DestParameter.CFaxMode destAddressFax = destSendConfigurationAddressInfo.FaxMode;
                destAddressFax.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

                // IfaxMode
                DestParameter.CIfaxMode destAddressIFax = destSendConfigurationAddressInfo.IfaxMode;
                destAddressIFax.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

                // SipFaxMode
                DestParameter.CSipFaxMode destAddressSipFax = destSendConfigurationAddressInfo.SipFaxMode;
                destAddressSipFax.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

                // IPAddressFaxMode
                DestParameter.CIPAddressFaxMode destAddressIPAddressFax = destSendConfigurationAddressInfo.IPAddressFaxMode;
                destAddressIPAddressFax.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                destAddressIPAddressFax.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

                // WebDavMode
                DestParameter.CWebDavMode destAddressWebDAV = destSendConfigurationAddressInfo.WebDavMode;
                destAddressWebDAV.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                destAddressWebDAV.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                destAddressWebDAV.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                destAddressWebDAV.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                destAddressWebDAV.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                destAddressWebDAV.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                destAddressWebDAV.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

                //path AbbrNo
                destSendConfigurationAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;

                //path GroupAbbrNo
                destSendConfigurationAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

                // SmimeSetting
                destSendConfigurationAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                destSendConfigurationAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                destSendConfigurationAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                destSendConfigurationAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

                // SmimeData is assigned as a whole, unlike SmimeSetting above, whose four members
                // are copied one at a time.
                destSendConfigurationAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            }

            // FaxConfiguration
            DestParameter.CFaxConfiguration destFaxConfiguration = dest.FaxConfiguration;
            {
                // NetworkFaxMode
                destFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

                // FaxCommonMode
                DestParameter.CFaxCommonMode destFaxCommonMode = destFaxConfiguration.FaxCommonMode;
                // The fax configuration follows the same pattern: nested sub-objects already on
                // dest are taken and their members set from the source's matching path.
                destFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
                {
                    // CommLine
                    DestParameter.CCommLine destFaxCommonCommLine = destFaxCommonMode.CommLine;
                    destFaxCommonCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                    destFaxCommonCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

                    destFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                    destFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                    destFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

                    // InOutSide
                    DestParameter.CInOutSide destFaxCommonInOutSide = destFaxCommonMode.InOutSide;
                    destFaxCommonInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                    destFaxCommonInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

                    destFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
                    destFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
                }

                // FaxSendMode
                DestParameter.CFaxSendMode destFaxSendMode = destFaxConfiguration.FaxSendMode;
                {
                    destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                    destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
                    destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                    destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                    destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

                    // Timer
                    DestParameter.CTimer destFaxSendModeTimer = destFaxSendMode.Timer;
                    destFaxSendModeTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
                    DestParameter.CTimeAccessValue destTimerTimeAccessValue = destFaxSendModeTimer.TimeAccessValue;
                    destTimerTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                    destTimerTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

                    destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                    destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
                }

                // IfaxMode
                {
                    // Capability
                    DestParameter.CCapability destIfaxModeCapability = destFaxConfiguration.IfaxMode.Capability;
                    destIfaxModeCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
                    {
                        // ResolutionCapability
                        DestParameter.CResolutionCapability destCapabilityResolutionCapability = destIfaxModeCapability.ResolutionCapability;
                        // The V6.12 resolution flags are strings, and ChengeBoolean turns each
                        // into a bool, so an empty string becomes false.
                        destCapabilityResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                        destCapabilityResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                        destCapabilityResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                        destCapabilityResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                        destCapabilityResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

                        // PaperCapability
                        DestParameter.CPaperCapability destCapabilityPaperCapability = destIfaxModeCapability.PaperCapability;
                        // Paper width and compression flags are copied directly as they are, with
                        // no string conversion.
                        destCapabilityPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                        destCapabilityPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                        destCapabilityPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

                        // Compression
                        DestParameter.CCompression destCapabilityCompressionCapability = destIfaxModeCapability.Compression;
                        destCapabilityCompressionCapability.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                        destCapabilityCompressionCapability.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                        destCapabilityCompressionCapability.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                        destCapabilityCompressionCapability.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
                    }
                }
            }

            // EditFlag
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// String型のBoolean判定
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        private static Boolean ChengeBoolean(String strParam)
        {
            // An empty string is treated as false before parsing, because Convert.ToBoolean throws
            // FormatException on empty text.
            if (strParam == "")
            {
                return false;
            }

            // Accepts "True" or "False" in any letter case, with surrounding white space allowed.
            // Other text such as "1" throws FormatException out of ConvertItem.
            return System.Convert.ToBoolean(strParam);
        }


        /// <summary>
        /// Address.Abbrを変換
        /// </summary>
        /// <param name="sourceList">変換元Address.Abbrリスト</param>
        /// <returns>変換後Address.Abbrリスト</returns>
        public static DestCAbbrCollection Convert(SourceCAbbrCollection sourceList)
        {
            //new送信先リスト作成
            var destList = new DestCAbbrCollection();
            // Unlike CreateCollection, this route converts every source entry, whatever its send
            // mode or edit flag, so the result has the same count and order as the source.
            foreach (SourceCAbbr convertSource in sourceList)
            {
                // 個々のAbbr設定情報の変換
                destList.Add(Convert(convertSource));
            }
            return destList;
        }

        /// <summary>
        /// Address.Abbr情報変換
        /// </summary>
        /// <param name="source">変換元Abbr情報</param>
        /// <returns>変換後Abbr情報</returns>
        public static DestCAbbr Convert(SourceCAbbr source)
        {
            DestCAbbr dest = new DestCAbbr();
            // Defaults are set first, so any destination field the reflection transfer does not
            // reach keeps its default value.
            dest.SetDefault(true);

            object obj = dest;
            // Copies source properties onto dest's fields by reflection. dest is boxed into obj
            // because Transfer takes an object by ref, and obj still refers to the same dest
            // instance afterward.
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);
            // EditFlag is assigned after the transfer, so the mapped V7.16 flag is what remains,
            // whatever the transfer wrote there.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
