/*
 * Converts V65 address-book data (abbreviated dial entries, group entries and program keys) into
 * their V77 counterparts. CAbbr offers three routes: CreateCollection builds a new V77 collection
 * and drops entries whose send mode is Box, Ifax or Email; MoveCollection overwrites existing
 * destination slots flagged Appended or Modified with qualifying source entries; Convert copies
 * every entry by reflection with no filtering. CreateCollection and MoveCollection share
 * ConvertItem for the field-by-field mapping, while CGroupAbbr and CProgramKey each convert a
 * collection item by item. Every converted item gets its edit flag remapped through
 * CCOMMON.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address.Parameter;
using CCOMMON = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V65toV77.Common.CCommon;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V65toV77.Address
{
    /// <summary>
    /// CAbbr class
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// Create Collection
        /// </summary>
        /// <param name="sourceList">Collection</param>
        /// <returns></returns>
        public static DataObjectV77.Device.Address.CAbbrCollection CreateCollection(CAbbrCollection sourceList)
        {
            // Produces a new collection holding, in source order, only entries that pass
            // IsEnableSendMode; a source of three entries where one is an Email address yields two
            // items. The source must not be null, since the foreach would throw.
            DataObjectV77.Device.Address.CAbbrCollection collection = new DataObjectV77.Device.Address.CAbbrCollection();
            // Convert
            foreach (DataObjectV65.Device.Address.CAbbr item in sourceList)
            {
                // A null destination makes ConvertItem allocate a fresh V77 entry, so each added
                // item is a new object rather than a reused one.
                DataObjectV77.Device.Address.CAbbr destItem = null;
                if (IsEnableSendMode(item))
                {
                    collection.Add(ConvertItem(item, ref destItem));
                }              
            }
            return (collection);
        }

        /// <summary>
        /// Move Collection
        /// </summary>
        /// <param name="sourceList">Source Collection</param>
        /// <param name="destList">Destination Collection</param>
        /// <param name="intStartIndex">Start Index Number</param>
        /// <returns>Move Item Count</returns>
        public static int MoveCollection(CAbbrCollection sourceList, ref DataObjectV77.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // iarrEditIndex collects the destination indexes that may be overwritten and iarrCnt
            // is its length; the array starts null and Array.Resize creates it on the first hit,
            // then grows it by one for each further writable slot.
            int[] iarrEditIndex = null;
            int iarrCnt = 0;
            int retMoveCnt = 0;
            // Requires at least one slot from the start index onward; with Count 5 and a start
            // index of 4 only index 4 is considered.
            if (intStartIndex <= destList.Count - 1)
            {
                // Make Address Edit List
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Only Appended or Modified destination slots are writable; any other flag,
                    // such as Registered, keeps its entry untouched. Example: start index 1 with
                    // flags Appended, Registered, Modified, Appended at indexes 1 to 4 gives
                    // writable indexes 1, 3 and 4, so iarrCnt is 3.
                    switch (destList[i].EditFlag)
                    {
                        case CEnumDefine.EEditFlag.Appended:
                        case CEnumDefine.EEditFlag.Modified:
                            Array.Resize(ref iarrEditIndex, iarrCnt + 1);
                            iarrEditIndex[iarrCnt] = i;
                            iarrCnt++;
                            break;
                    }
                }
                // With no writable slot the source collection is not read at all and 0 is
                // returned.
                if (iarrCnt > 0)
                {
                    // 5200 → 6080１件ずつ
                    foreach (DataObjectV65.Device.Address.CAbbr sourceItem in sourceList)
                    {
                        // Source entries with any other edit flag, and entries rejected by
                        // IsEnableSendMode, are skipped without using up a slot. Continuing the
                        // example, five qualifying source entries fill indexes 1, 3 and 4 with the
                        // first three of them and the method returns 3.
                        switch (sourceItem.EditFlag)
                        {
                            case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified:
                                if (IsEnableSendMode(sourceItem) && retMoveCnt < iarrCnt)
                                {
                                    // retMoveCnt both counts the moves and picks the next writable
                                    // slot; qualifying source entries beyond the number of writable
                                    // slots are not moved.
                                    DataObjectV77.Device.Address.CAbbr destItem = destList[iarrEditIndex[retMoveCnt]];
                                    // The existing destination object is updated in place through
                                    // ref, so the nested objects it already holds are reused,
                                    // while its ReferLicence and EditFlag are replaced by
                                    // ConvertItem.
                                    ConvertItem(sourceItem, ref destItem);
                                    retMoveCnt++;
                                }
                                break;
                        }
                    }
                }
            }
            return (retMoveCnt);
        }

        /// <summary>
        /// Decides whether an entry may be carried into V77 by CreateCollection and MoveCollection:
        /// the Box, Ifax and Email send modes are rejected and every other value returned by
        /// WhatIsMySendMode is accepted.
        /// </summary>
        private static bool IsEnableSendMode(DataObjectV65.Device.Address.CAbbr source)
        {
            var  sendMode = source.WhatIsMySendMode();
            switch (sendMode)
            {
                case DataObjectV65.Device.Common.CEnumDefine.SendModeType.Box:
                case DataObjectV65.Device.Common.CEnumDefine.SendModeType.Ifax:
                case DataObjectV65.Device.Common.CEnumDefine.SendModeType.Email:
                    return false;
                    
            }
            return true;
        }


        /// <summary>
        /// Convert Item
        /// </summary>
        /// <param name="source">Source Class</param>
        /// <param name="dest">Destination Class</param>
        /// <returns>[Success]Converted Class [Failed]null</returns>
        public static DataObjectV77.Device.Address.CAbbr ConvertItem(DataObjectV65.Device.Address.CAbbr source, ref DataObjectV77.Device.Address.CAbbr dest)
        {
            // Destination Create
            if (dest == null)
            {
                // Allocation happens only when the caller passed null; because dest is a ref
                // parameter, the caller's variable then refers to the new object too.
                dest = new DataObjectV77.Device.Address.CAbbr();
            }

            // Each Convert
            dest.AbbrNo = source.AbbrNo;
            // The copies below dereference nested objects on both source and dest without checks,
            // so each must already be non-null, or a NullReferenceException stops the copy part
            // way and leaves dest partly filled.
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence
            dest.ReferLicence = new CReferLicence();
            // A new ReferLicence replaces any existing one; only the reference level comes from
            // the source, while the use mode and group number are set to Level and 0 whatever the
            // source holds.
            dest.ReferLicence.UseReferLicence = "Level";            //v6.5.0 Not change:Fixed(Scan1 only)
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";                   //v6.5.0 Not change:Fixed(Scan1 only)
         
            // SendConfiguration
            dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // AddressInfo
            dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // FTP
            dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            // FTP, SMB and WebDAV credentials are copied as they stand, with no transformation.
            dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            // SMB
            dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            // BOX
            dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
    
            // FAX
            dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            // Ifax
            dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            // SIP-Fax
            dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            // IP-Fax
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;


            // Web DAV
            dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // Add Index
            dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;

            // Add GroupIndex
            dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;


            //SMIME
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // FaxConfiguration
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
            dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;       //v7.0.0 Quality Check res
            dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;       //v7.0.0 Quality Check res

            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            // The V65 resolution capabilities are strings and become booleans through
            // ChengeBoolean; an empty string maps to false, and a value that does not parse as a
            // boolean throws and ends the conversion of this entry.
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


            // Flag
            dest.EditFlag = CCOMMON.GetEditFlag(source.EditFlag);
            // The returned object is the same instance stored in dest, so callers may use either
            // the result or the ref argument.
            return (dest);
        }

        /// <summary>
        /// Turns a V65 flag string into a bool: the empty string gives false, otherwise
        /// System.Convert.ToBoolean parses it, so values like True or false match
        /// case-insensitively with surrounding spaces ignored, null also gives false, and anything
        /// else, such as 1, throws FormatException.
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
        /// Convert CAbbrCollection V65->V77
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DataObjectV77.Device.Address.CAbbrCollection Convert(CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, every source entry is converted, with no send-mode filter,
            // through the reflection-based Convert overload rather than ConvertItem.
            DataObjectV77.Device.Address.CAbbrCollection collection = new DataObjectV77.Device.Address.CAbbrCollection();
            // Convert
            foreach (DataObjectV65.Device.Address.CAbbr item in sourceList)
            {
                collection.Add(Convert(item));
            }
            return (collection);
        }

        /// <summary>
        /// Convert CAbbr V65->V77
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV77.Device.Address.CAbbr Convert(DataObjectV65.Device.Address.CAbbr source)
        {
            DataObjectV77.Device.Address.CAbbr dest = new DataObjectV77.Device.Address.CAbbr();
            // Defaults are applied first, so any destination member the reflection copy does not
            // reach keeps its SetDefault value.
            dest.SetDefault(true);

            // Each Convert
            object destObject = dest;
            // Transfer takes its destination by ref as an object, so the entry is handed over
            // through destObject, which refers to the same instance as dest at this point.
            CTransferByReflection.Transfer (source, ref destObject, CTransferByReflection.CopyMethod.PropToField);

            // Flag
            dest.EditFlag = CCOMMON.GetEditFlag(source.EditFlag);
            // The edit flag is mapped after the reflection copy, so the mapped value overrides
            // whatever the copy wrote to it.
            return (dest);
        }

    }

    /// <summary>
    /// CGroupAbbr Class
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// Convert Collection
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DataObjectV77.Device.Address.CGroupAbbrCollection Convert(CGroupAbbrCollection sourceList)
        {
            // Create Collection
            DataObjectV77.Device.Address.CGroupAbbrCollection retCollection = new DataObjectV77.Device.Address.CGroupAbbrCollection();

            // Convert 1 Items
            foreach (DataObjectV65.Device.Address.CGroupAbbr source in sourceList)
            {
                // Items are converted one by one in source order with no filtering; a null source
                // collection throws at the foreach.
                retCollection.Add(Convert(source));
            }
            return (retCollection);
        }

        /// <summary>
        /// Convert Class
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV77.Device.Address.CGroupAbbr Convert(DataObjectV65.Device.Address.CGroupAbbr source)
        {
            // Destnation
            DataObjectV77.Device.Address.CGroupAbbr dest = new DataObjectV77.Device.Address.CGroupAbbr();
            // Defaults are set before the explicit copies, so members not assigned below keep
            // their SetDefault values.
            dest.SetDefault(true);
            // Convert
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // Add Abbreviation No
            dest.AbbrNoList = new CAbbrNoList();
            // A new list receives each abbreviation number in source order, duplicates included,
            // so the V77 entry never shares the V65 list object.
            foreach (string abbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrNo);
            }

            // Model
            dest.Model = source.Model;
         
            // ReferLicence
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            // All three licence values come from the source here, unlike CAbbr.ConvertItem, which
            // fixes two of them; ReferLicence is not reallocated, so the object the new instance
            // already holds must be non-null.
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            // Flag
            dest.EditFlag = CCOMMON.GetEditFlag(source.EditFlag);
            // The edit flag was remapped to the V77 enumeration just before returning, after every
            // other member was copied.
            return (dest);

        }
    }


    /// <summary>
    /// CProgramKey Class
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// Convert Collection
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DataObjectV77.Device.Address.CProgramKeyCollection Convert(CProgramKeyCollection sourceList)
        {
            // Create Collection
            DataObjectV77.Device.Address.CProgramKeyCollection retCollection = new DataObjectV77.Device.Address.CProgramKeyCollection();

            // Convert 1 Items
            foreach (DataObjectV65.Device.Address.CProgramKey source in sourceList)
            {
                // Every program key is converted through the reflection-based overload below,
                // keeping source order, with no filtering.
                retCollection.Add(Convert(source));
            }
            return (retCollection);
        }


        /// <summary>
        /// Convert Class
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV77.Device.Address.CProgramKey Convert(DataObjectV65.Device.Address.CProgramKey source)
        {
            DataObjectV77.Device.Address.CProgramKey dest = new DataObjectV77.Device.Address.CProgramKey();
            // Same sequence as CAbbr.Convert: defaults first, then the reflection copy into the
            // object reference, then the edit flag mapped last so it overrides the copied value.
            dest.SetDefault(true);

            // Copy Value
            object destObject = dest;
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.PropToField);

            // Flag
            dest.EditFlag = CCOMMON.GetEditFlag(source.EditFlag);
            // The result is always a new instance; the source program key is only read.
            return (dest);
        }
    }


}
