// Written from the V716toV719 copy of this class in DataConvertV719 (016), read as V7.22.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.Address;
using DataObjectV716 = DRADEVIO.bt.psa.v4.DataObjectV716;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V716toV722.Address
{
    /// <summary>
    /// Converts V716 address book entries (abbreviations) into V722 entries, either into new
    /// objects or into existing destination entries.
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// Create Collection
        /// </summary>
        /// <param name="sourceList">Collection before Conversion</param>
        /// <returns>Collection after Conversion</returns>
        public static DataObjectV722.Device.Address.CAbbrCollection CreateCollection(DataObjectV716.Device.Address.CAbbrCollection sourceList)
        {
            // Entries that IsEnableSendMode rejects are left out, so the result can hold fewer
            // items than the source and indexes need not line up.
            DataObjectV722.Device.Address.CAbbrCollection destList = new DataObjectV722.Device.Address.CAbbrCollection();

            foreach (DataObjectV716.Device.Address.CAbbr sourceItem in (System.Collections.CollectionBase)sourceList)
            {
                DataObjectV722.Device.Address.CAbbr destItem = null;

                //fax extend mode will not transfer to device
                if (true == IsEnableSendMode(sourceItem))
                {
                    // ConvertItem gets a null dest, so it creates a fresh V722 entry each time.
                    destList.Add(ConvertItem(sourceItem, ref destItem));
                }
            }

            return destList;
        }

        /// <summary>
        /// Move Collection
        /// </summary>
        /// <param name="sourceList">Collection before Conversion</param>
        /// <param name="destList">Collection after Conversion</param>
        /// <param name="intStartIndex">Starting Index</param>
        /// <returns>Number of Successful copies</returns>
        public static int MoveCollection(DataObjectV716.Device.Address.CAbbrCollection sourceList, ref DataObjectV722.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Transfer-Destination Index Number
            int[] iIndex = null;

            // Transfer-Destination Index Number Counter (the total number of items being transferred)
            int iCountIndex = 0;

            // The Number of Successful Transfers
            int iCountSucceed = 0;

            // In the Transfer-Destination Index Number, Search all Index numbers that become [Add or Edit].
            if (intStartIndex <= destList.Count - 1)
            {
                // Only destination rows from intStartIndex onward count, and only ADD or EDT rows.
                // Their positions are gathered in order so source entries can be written into them
                // one by one.
                for (int iRowScanB = intStartIndex; iRowScanB <= destList.Count - 1; iRowScanB++)
                {
                    DataObjectV722.Device.Common.CEnumDefine.EEditFlag editFlag = destList[iRowScanB].EditFlag;

                    // ADDL is accepted on the source side below but not here. Destination slots
                    // are matched on ADD and EDT alone.
                    if (editFlag == DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Appended
                        || editFlag == DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Registered
                        )
                    {
                        // The total number of items being transferred
                        int[] iIndexWk = iIndex;
                        // The array grows by one on each match, copying the old contents, so it
                        // always has exactly iCountIndex slots.
                        iIndex = new int[iCountIndex + 1];
                        if (iIndexWk != null)
                        {
                            Array.Copy(iIndexWk, iIndex, System.Math.Min(iCountIndex + 1, iIndexWk.Length));
                        }
                        // Example: with intStartIndex 2 and rows 3 and 5 marked ADD or EDT, iIndex
                        // ends as {3, 5} and iCountIndex as 2.
                        iIndex[iCountIndex] = iRowScanB;
                        // Transfer-Destination Index Number Counter
                        iCountIndex += 1;

                    }
                }
                // If the total number of items being transferred is over 0, it will execute the transferring process.
                if (iCountIndex > 0)
                {
                    foreach (DataObjectV716.Device.Address.CAbbr source in (System.Collections.CollectionBase)sourceList)
                    {
                        if (iCountSucceed >= iCountIndex) break;
                        DataObjectV716.Device.Common.CEnumDefine.EEditFlag editFlag = source.EditFlag;
                        // If it is [Add or Edit], it will execute the transferring process
                        if (editFlag == DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Appended
                            || editFlag == DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Registered
                            || editFlag == DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Appended
                            )
                        {
                            //fax extend mode will not transfer to device
                            if (true == IsEnableSendMode(source))
                            {
                                // The n-th accepted source entry fills the n-th gathered
                                // destination row. Accepted sources beyond iCountIndex are not
                                // written.
                                DataObjectV722.Device.Address.CAbbr dest = destList[iIndex[iCountSucceed]];
                                // The existing destination object is overwritten in place. Fields
                                // that ConvertItem does not set keep their old values.
                                ConvertItem(source, ref dest);
                                // Count the number of items transferred
                                iCountSucceed += 1;
                            }
                        }
                    }
                }
            }

            // The source loop and the slot matching run only when intStartIndex is not past
            // destList.Count - 1. Otherwise, including on an empty destList, the result is 0 and
            // nothing is changed.
            return iCountSucceed;
        }

        /// <summary>
        /// Treats Fax extent mode as false.
        /// </summary>
        private static bool IsEnableSendMode(DataObjectV716.Device.Address.CAbbr source)
        {
            // Invalid data and both extended fax modes count as not sendable. Such entries are
            // dropped by CreateCollection and skipped by MoveCollection.
            DataObjectV716.Device.Common.CEnumDefine.SendModeType mode = source.WhatIsMySendMode();
            if (mode == DataObjectV716.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                mode == DataObjectV716.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                mode == DataObjectV716.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Conversion of data
        /// </summary>
        /// <param name="source">Data before Conversion</param>
        /// <param name="dest">Data after Conversion</param>
        /// <returns>Data after Conversion</returns>
        public static DataObjectV722.Device.Address.CAbbr ConvertItem(DataObjectV716.Device.Address.CAbbr source, ref DataObjectV722.Device.Address.CAbbr dest)
        {
            // With a null dest a new entry is created. Otherwise the caller's object is filled and
            // also returned.
            if (dest == null)
                dest = new DataObjectV722.Device.Address.CAbbr();
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // The V722 refer licence is always rebuilt as level-based with group "0". Only the
            // possible level is taken from the source, and any source group number is discarded.
            dest.ReferLicence = new CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            // The nested V722 configuration objects must already exist, since they are
            // dereferenced without a null check. The same applies to every nested source object.
            dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            dest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;


            dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            // In V716 these resolution flags are strings and in V722 booleans. ChengeBoolean turns
            // them into bool.
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            // Editing Flag
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// An empty string means false. Any other value goes to Convert.ToBoolean, so text other
        /// than "True" or "False" in any letter case throws FormatException, and null gives false.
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
        /// Conversion of data
        /// </summary>
        /// <param name="sourceList">Collection before Conversion</param>
        /// <returns>Collection after Conversion</returns>
        public static DataObjectV722.Device.Address.CAbbrCollection Convert(DataObjectV716.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this keeps every entry, extended fax modes included, and
            // copies fields by reflection.
            DataObjectV722.Device.Address.CAbbrCollection destList = new DataObjectV722.Device.Address.CAbbrCollection();

            foreach (DataObjectV716.Device.Address.CAbbr source in (System.Collections.CollectionBase)sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// Conversion of Abbreviation
        /// </summary>
        /// <param name="source">Data before Conversion</param>
        /// <returns>Data after Conversion</returns>
        public static DataObjectV722.Device.Address.CAbbr Convert(DataObjectV716.Device.Address.CAbbr source)
        {
            DataObjectV722.Device.Address.CAbbr returnvalue = new DataObjectV722.Device.Address.CAbbr();

            // Defaults are set first so that fields the reflection copy cannot match keep V722
            // default values instead of being left empty.
            returnvalue.SetDefault(true);
            object tmp = returnvalue;
            // The target is passed as object because Transfer takes it by ref. returnvalue stays
            // the same instance, so later writes to it still apply.
            CTransferByReflection.Transfer(source, ref tmp, CTransferByReflection.CopyMethod.FieldToField);

            // Editing flag
            returnvalue.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return returnvalue;
        }
    }
}
