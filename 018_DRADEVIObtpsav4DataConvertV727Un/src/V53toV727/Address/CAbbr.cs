/*
 * Converts V53 abbreviated address entries into V727 entries along two copy paths.
 * CreateCollection drops entries whose send mode is NotRegistered, Email or Ifax and copies the
 * rest with ConvertItem, which assigns each field by hand into a new or an existing V727 object.
 * MoveCollection reuses that filter and ConvertItem to overwrite existing destination entries
 * flagged Modified or Deleted, starting at a given index. The Convert pair copies every entry
 * without the filter, by reflection onto a defaulted object. Each path maps the edit flag through
 * CCommon.GetEditFlag, because the two versions use different enum types.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V53toV727.Address
{
    #region CAbbr
    /// <summary>
    /// CAbbrのコンバートクラス
    /// </summary>
    public class CAbbr
    {
        #region Public Method
        /// <summary>
        /// sourceList must be non-null because foreach dereferences it. The output keeps source
        /// order and holds only the entries that pass IsEnableSendMode, so an empty source gives an
        /// empty list.
        /// </summary>
        public static DataObjectV727.Device.Address.CAbbrCollection CreateCollection(DataObjectV53.Device.Address.CAbbrCollection sourceList)
        {
            DataObjectV727.Device.Address.CAbbrCollection destList = new DataObjectV727.Device.Address.CAbbrCollection();

            foreach (DataObjectV53.Device.Address.CAbbr source in sourceList)
            {
                // dest is reset to null on every pass so ConvertItem allocates a fresh item. If it
                // kept the previous object, every Add would insert the same instance, and each new
                // source would overwrite the entries already added.
                DataObjectV727.Device.Address.CAbbr dest = null;
                if (IsEnableSendMode(source))
                {
                    destList.Add(ConvertItem(source, ref dest));
                }
            }
            return destList;
        }

        /// <summary>
        /// Writes source data into existing destination elements in place and never adds, removes
        /// or reassigns elements, even though destList is passed by reference. It returns the
        /// number of slots overwritten, which is 0 when intStartIndex is past the last element or
        /// no slot is flagged Modified or Deleted.
        /// </summary>
        public static int MoveCollection(
            DataObjectV53.Device.Address.CAbbrCollection sourceList, ref DataObjectV727.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Holds the destination indices of flagged slots in ascending order, because the scan
            // below runs upward from intStartIndex.
            int[] arrModifyIndex = null;
            int intNumberOfModifyIndex = 0;
            int intNumberTransfer = 0;

            #region Get modify/delete index int Collection
            // Less-than-or-equal against Count - 1 means a start index on the last element is
            // still scanned. For example, with Count 5 a start of 4 checks slot 4.
            if (intStartIndex <= destList.Count - 1)
            {
                #region TempList
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    DataObjectV727.Device.Common.CEnumDefine.EEditFlag eEditFlag = destList[i].EditFlag;
                    if (eEditFlag == DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified ||
                        eEditFlag == DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted)
                    {
                        // The index array grows by one on each hit: the old array is copied into a
                        // new one that is one longer, and the new index is appended. For example,
                        // with hits at 2 and 5 the array becomes [2] and then [2,5]; the Min call
                        // always equals the old length here, so every earlier index is kept.
                        int[] arrTempList = arrModifyIndex;
                        arrModifyIndex = new int[intNumberOfModifyIndex + 1];
                        if (arrTempList != null)
                        {
                            System.Array.Copy(arrTempList, arrModifyIndex, System.Math.Min(intNumberOfModifyIndex + 1, arrTempList.Length));
                        }
                        arrModifyIndex[intNumberOfModifyIndex] = i;
                        intNumberOfModifyIndex++;
                    }
                }
                #endregion
                #endregion

                #region Initialize data
                // With no flagged slots the source list is never scanned, destList stays unchanged
                // and 0 is returned.
                if (intNumberOfModifyIndex > 0)
                {
                    foreach (DataObjectV53.Device.Address.CAbbr source in sourceList)
                    {
                        DataObjectV53.Device.Common.CEnumDefine.EEditFlag eEditFlag = source.EditFlag;
                        // The non-short-circuit | evaluates all three comparisons, but the result
                        // equals that of ||. Only sources flagged Registered, Appended or Deleted
                        // qualify, and any other flag is skipped.
                        if ((eEditFlag == DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered) | 
                            (eEditFlag == DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended) | 
                            eEditFlag == DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted)
                        {
                            // Every qualifying source entry consumes the next flagged slot. Once
                            // intNumberOfModifyIndex slots are filled, further qualifying sources
                            // are not moved.
                            if (IsEnableSendMode(source) && intNumberTransfer < intNumberOfModifyIndex)
                            {
                                // dest is the existing element, so ConvertItem overwrites its
                                // fields in place, and its EditFlag becomes the mapped source
                                // flag. For example, with flagged slots [2,5] and qualifying
                                // sources A, B and C, A goes into slot 2, B into slot 5, C is
                                // dropped, and 2 is returned.
                                DataObjectV727.Device.Address.CAbbr dest = destList[arrModifyIndex[intNumberTransfer]];
                                ConvertItem(source, ref dest);
                                intNumberTransfer++;
                            }
                        }
                    }
                }
                #endregion
            }
            return intNumberTransfer;
        }
        #endregion
        #region Private Method        
        /// <summary>
        /// Returns false only for NotRegistered, Email and Ifax send modes; any other value
        /// returned by WhatIsMySendMode counts as sendable.
        /// </summary>
        private static bool IsEnableSendMode(DataObjectV53.Device.Address.CAbbr source)
        {
            DataObjectV53.Device.Common.CEnumDefine.SendModeType sendModeType = source.WhatIsMySendMode();
            switch (sendModeType)
            {
                case DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                case DataObjectV53.Device.Common.CEnumDefine.SendModeType.Email:
                case DataObjectV53.Device.Common.CEnumDefine.SendModeType.Ifax:
                    return false;
                default:
                    return true;
            }
        }

        /// <summary>
        /// Allocates a new entry when dest is null and otherwise overwrites the object passed in.
        /// It returns the same reference that dest holds afterwards. Apart from ReferLicence, every
        /// nested destination part is read from dest rather than created, so it must already exist
        /// on the object, and every nested source part must be non-null.
        /// </summary>
        public static DataObjectV727.Device.Address.CAbbr ConvertItem(DataObjectV53.Device.Address.CAbbr source, ref DataObjectV727.Device.Address.CAbbr dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV727.Device.Address.CAbbr();
            }
            #region Copy
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is replaced on every call, so nothing from a reused entry's old licence
            // survives. UseReferLicence is fixed to "Level", ReferGroupNo to "0", and only the
            // level comes from the source.
            dest.ReferLicence = new DataObjectV727.Device.Address.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";
            #region SendConfiguration
            // These locals alias nested objects owned by dest, so assigning through them changes
            // dest directly.
            DataObjectV727.Device.Address.Parameter.CSendConfiguration destSendConfiguration = dest.SendConfiguration;
            destSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            #region NotificationMode
            DataObjectV727.Device.Address.Parameter.CNotificationMode destNotificationMode = destSendConfiguration.NotificationMode;
            destNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            #endregion NotificationMode
            #region EmailInfo
            DataObjectV727.Device.Address.Parameter.CEmailInfo destEmailInfo = destSendConfiguration.EmailInfo;
            destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            #endregion EmailInfo
            destSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
            #region AddressInfo
            DataObjectV727.Device.Address.Parameter.CAddressInfo destAddressInfo = destSendConfiguration.AddressInfo;
            destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            #region FtpServerMode
            DataObjectV727.Device.Address.Parameter.CFtpServerMode destFtpServerMode = destAddressInfo.FtpServerMode;
            destFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            #endregion FtpServerMode
            #region SmbMode
            DataObjectV727.Device.Address.Parameter.CSmbMode destSmbMode = destAddressInfo.SmbMode;
            destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            #endregion SmbMode
            #region BoxMode
            DataObjectV727.Device.Address.Parameter.CBoxMode destBoxMode = destAddressInfo.BoxMode;
            destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            #endregion BoxMode
            destAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            destAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            destAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            #region IPAddressFaxMode
            DataObjectV727.Device.Address.Parameter.CIPAddressFaxMode destIPAddressFaxMode = destAddressInfo.IPAddressFaxMode;
            destIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            #endregion IPAddressFaxMode
            #region WebDavMode
            DataObjectV727.Device.Address.Parameter.CWebDavMode destWebDavMode = destAddressInfo.WebDavMode;
            destWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            #endregion WebDavMode
            destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            #region SmimeSetting
            destAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            destAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            destAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            #endregion SmimeSetting

            #endregion AddressInfo
            #endregion SendConfiguration
            #region FaxConfiguration
            DataObjectV727.Device.Address.Parameter.CFaxConfiguration destFaxConfiguration = dest.FaxConfiguration;
            destFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            #region FaxCommonMode
            DataObjectV727.Device.Address.Parameter.CFaxCommonMode destFaxCommonMode = destFaxConfiguration.FaxCommonMode;
            destFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            #region CommLine
            DataObjectV727.Device.Address.Parameter.CCommLine destCommLine = destFaxCommonMode.CommLine;
            destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            #endregion CommLine
            destFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            destFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            destFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            #region InOutSide
            DataObjectV727.Device.Address.Parameter.CInOutSide destInOutSide = destFaxCommonMode.InOutSide;
            destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            #endregion InOutSide
            destFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            destFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            #endregion FaxCommonMode
            #region FaxSendMode
            DataObjectV727.Device.Address.Parameter.CFaxSendMode destFaxSendMode = destFaxConfiguration.FaxSendMode;
            destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            #region Timer
            DataObjectV727.Device.Address.Parameter.CTimer destTimer = destFaxSendMode.Timer;
            destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            #region TimeAccessValue
            DataObjectV727.Device.Address.Parameter.CTimeAccessValue destTimeAccessValue = destTimer.TimeAccessValue;
            destTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            destTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            #endregion TimeAccessValue

            #endregion Timer
            destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            #endregion FaxSendMode
            #region IfaxMode
            #region Capability
            DataObjectV727.Device.Address.Parameter.CCapability destCapability = destFaxConfiguration.IfaxMode.Capability;
            destCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            #region ResolutionCapability
            DataObjectV727.Device.Address.Parameter.CResolutionCapability destResolutionCapability = destCapability.ResolutionCapability;
            // The source resolution flags are strings and go through ChengeBoolean, while the
            // paper and compression flags below are assigned directly.
            destResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            #endregion ResolutionCapability
            #region PaperCapability
            DataObjectV727.Device.Address.Parameter.CPaperCapability destPaperCapability = destCapability.PaperCapability;
            destPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            #endregion PaperCapability
            #region Compression
            DataObjectV727.Device.Address.Parameter.CCompression destCompression = destCapability.Compression;
            destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            #endregion Compression
            #endregion Capability
            #endregion IfaxMode

            #endregion FaxConfiguration

            // The edit flag is mapped, not assigned, because the V53 and V727 EEditFlag enums are
            // different types.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            #endregion Copy
            return dest;
        }

        /// <summary>
        /// Turns a string flag into a bool. An empty string gives false without reaching
        /// Convert.ToBoolean, which would throw FormatException on it. Otherwise only "True" or
        /// "False" in any letter case, with optional surrounding whitespace, is accepted, and other
        /// text throws FormatException.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            if (strParam == "") return false;
            return System.Convert.ToBoolean(strParam);
        }
        #endregion Private Method
        #region Duplicate
        /// <summary>
        /// Unlike CreateCollection, this overload applies no send-mode filter, so the output has
        /// one entry per source entry in the same order.
        /// </summary>
        public static DataObjectV727.Device.Address.CAbbrCollection Convert(DataObjectV53.Device.Address.CAbbrCollection sourceList)
        {
            DataObjectV727.Device.Address.CAbbrCollection destList = new DataObjectV727.Device.Address.CAbbrCollection();

            foreach (DataObjectV53.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        public static DataObjectV727.Device.Address.CAbbr Convert
            (DataObjectV53.Device.Address.CAbbr source)
        {
            // Defaults are set first, so fields the reflection transfer does not reach keep their
            // default values.
            DataObjectV727.Device.Address.CAbbr dest = new DataObjectV727.Device.Address.CAbbr();
            dest.SetDefault(true);
            // The result is read from dest, not from _dest, so only changes that Transfer makes to
            // the object itself reach the caller.
            object _dest = dest;
            CTransferByReflection.Transfer(source, ref _dest, CTransferByReflection.CopyMethod.PropToField);
            // Set after the transfer, so the mapped flag replaces any value that reflection copied
            // into EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
        #endregion
    }
    #endregion
}
