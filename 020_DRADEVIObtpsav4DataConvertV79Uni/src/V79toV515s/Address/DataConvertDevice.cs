/*
 * Converts V79 address-book entries (abbreviated destinations, group destinations and program
 * keys) into V515s objects. CAbbr has two paths. CreateCollection and ConvertItem copy field by
 * field and drop entries whose send mode is NotRegistered or SipFax. The Convert overloads start
 * from SetDefault(true) plus a reflection transfer and keep every entry. MoveCollection reuses
 * existing destination slots in place instead of building a new list. Every converted item gets
 * its EditFlag mapped through CCommon.GetEditFlag as the last step, so that mapped value is what
 * the item ends with.
 */
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV515s.Address
{
    // CAbbrクラスの変換
    public class CAbbr
    {
        #region 宛先情報の変換
        /// <summary>
        /// Source order is kept, and entries rejected by IsEnableSendMode are left out. An empty
        /// source gives an empty collection.
        /// </summary>
        public static DataObjectV515s.Device.Address.CAbbrCollection CreateCollection(DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            DataObjectV515s.Device.Address.CAbbrCollection retVal = new DataObjectV515s.Device.Address.CAbbrCollection();
            foreach (DataObjectV79.Device.Address.CAbbr source in sourceList)
            {
                // dest is reset to null on each pass so ConvertItem allocates a fresh object
                // instead of overwriting the one added in the previous pass.
                DataObjectV515s.Device.Address.CAbbr dest = null;
                if (IsEnableSendMode(source))
                {
                    retVal.Add(ConvertItem(source, ref dest));
                }
            }
            return retVal;
        }

        /// <summary>
        /// Works in two passes. The first pass records the indices, from intStartIndex to the end,
        /// of destination items flagged Appended or Modified. The second pass converts eligible
        /// source entries into those items in place. Example: with Count 6, intStartIndex 2, and
        /// slots 2, 4 and 5 flagged, the recorded indices are [2,4,5]. With five eligible source
        /// entries, the first three are written into slots 2, 4 and 5, and 3 is returned. destList
        /// itself is never reassigned; only the objects it holds change.
        /// </summary>
        public static int MoveCollection(DataObjectV79.Device.Address.CAbbrCollection sourceList, ref DataObjectV515s.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // The index array starts as null. Array.Resize then allocates it on the first hit and
            // grows it by one element for each later hit.
            int[] intSourceIndex = null;
            int intCopyCount = 0;
            int iPos = 0;
            int iLoop;

            // destListGap refers to the same collection as destList, so writes through it change
            // the caller's items.
            DataObjectV515s.Device.Address.CAbbrCollection destListGap = destList;
            // When intStartIndex is beyond the last index, nothing is collected and 0 is
            // returned. For example, with Count 5 and intStartIndex 4 the test 4 <= 4 passes, so the
            // last slot can be reused.
            if (intStartIndex <= (destListGap.Count - 1))
            {
                for (iLoop = intStartIndex; iLoop <= (destListGap.Count - 1); iLoop++)
                {
                    // Items with any other flag are not candidate slots and keep their current
                    // contents.
                    switch (destListGap[iLoop].EditFlag)
                    {
                        case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified:
                            Array.Resize<int>(ref intSourceIndex, intCopyCount + 1);
                            intSourceIndex[intCopyCount] = iLoop;
                            intCopyCount++;
                            break;
                    }
                }

                // If no slot was recorded, the source is not walked and the method returns 0.
                if (intCopyCount > 0)
                {
                    // Source entries are paired with collected slots by position. Once every
                    // collected slot is used, the remaining source entries are not written.
                    foreach (DataObjectV79.Device.Address.CAbbr source in sourceList)
                    {
                        switch (source.EditFlag)
                        {
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                                if (IsEnableSendMode(source))
                                {
                                    // This break leaves only the switch, not the foreach. Once the
                                    // slots are used up, the loop still visits every remaining
                                    // source entry, but none of them is written.
                                    if (iPos >= intCopyCount) break;
                                    // dest is non-null here, so ConvertItem overwrites the
                                    // existing object in that slot. This includes its EditFlag,
                                    // which is replaced by the source's mapped flag.
                                    DataObjectV515s.Device.Address.CAbbr dest = destListGap[intSourceIndex[iPos]];
                                    ConvertItem(source, ref dest);
                                    iPos++;
                                }
                                break;
                        }
                    }
                }
            }

            // iPos counts the slots actually written, so it is never more than intCopyCount.
            return iPos;
        }

        // 使用可能な宛先か判別
        private static bool IsEnableSendMode(DataObjectV79.Device.Address.CAbbr source)
        {
            // Only NotRegistered and SipFax are rejected; every other send-mode value counts as
            // usable.
            switch (source.WhatIsMySendMode())
            {
                case CEnumDefine.SendModeType.NotRegistered:
                case CEnumDefine.SendModeType.SipFax:
                    return false;
            }
            return true;
        }

        // CAbbrクラスの変換
        public static DataObjectV515s.Device.Address.CAbbr ConvertItem(DataObjectV79.Device.Address.CAbbr source, ref DataObjectV515s.Device.Address.CAbbr dest)
        {
            // A caller-supplied object is updated in place. Only a null dest causes allocation,
            // and the same reference is both stored in dest and returned. Every nested source
            // object read below is dereferenced without a null check.
            if (dest == null)
            {
                dest = new DataObjectV515s.Device.Address.CAbbr();
            }
            DataObjectV515s.Device.Address.CAbbr d = dest;
            d.AbbrNo = source.AbbrNo;
            d.Name = source.Name;
            d.SearchKey = source.SearchKey;
            d.IsWellUse = source.IsWellUse;
            d.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is always replaced with a new object. UseReferLicence is fixed to
            // "Level" and ReferGroupNo to "0"; only ReferPossibleLevel comes from the source.
            d.ReferLicence = new DataObjectV515s.Device.Address.Parameter.CReferLicence();
            d.ReferLicence.UseReferLicence = "Level";
            d.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            d.ReferLicence.ReferGroupNo = "0";

            // 送信設定
            DataObjectV515s.Device.Address.Parameter.CSendConfiguration p = d.SendConfiguration;
            // The SendConfiguration sub-objects are taken from d as they already exist and written
            // in place, not created here.
            p.SendGroup = source.SendConfiguration.SendGroup;

            // 通知設定
            DataObjectV515s.Device.Address.Parameter.CNotificationMode notification = p.NotificationMode;
            notification.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            notification.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            // Eメール情報
            DataObjectV515s.Device.Address.Parameter.CEmailInfo email = p.EmailInfo;
            email.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            email.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            p.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // 宛先情報
            DataObjectV515s.Device.Address.Parameter.CAddressInfo address = p.AddressInfo;
            address.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            address.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            DataObjectV515s.Device.Address.Parameter.CFtpServerMode ftp = address.FtpServerMode;
            ftp.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            ftp.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            ftp.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            ftp.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            ftp.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            ftp.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            ftp.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            ftp.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            DataObjectV515s.Device.Address.Parameter.CSmbMode smb = address.SmbMode;
            smb.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            smb.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            smb.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            smb.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            DataObjectV515s.Device.Address.Parameter.CBoxMode box = address.BoxMode;
            box.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            box.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            //FAX
            address.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            //IFAX
            address.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            //NetFax
            address.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            DataObjectV515s.Device.Address.Parameter.CIPAddressFaxMode ipPaddressFax = address.IPAddressFaxMode;
            ipPaddressFax.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            ipPaddressFax.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            DataObjectV515s.Device.Address.Parameter.CWebDavMode webDav = address.WebDavMode;
            webDav.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            webDav.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            webDav.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            webDav.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            webDav.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            webDav.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            webDav.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // APL用宛先番号
            address.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            // APL用グループ宛先番号
            address.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            // S/MIME情報
            address.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            address.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            address.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            address.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            address.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // FaxConfiguration
            // NetworkFaxMode
            DataObjectV515s.Device.Address.Parameter.CFaxConfiguration f = d.FaxConfiguration;
            f.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            // FaxCommonMode
            DataObjectV515s.Device.Address.Parameter.CFaxCommonMode fc = f.FaxCommonMode;
            fc.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            DataObjectV515s.Device.Address.Parameter.CCommLine comm = fc.CommLine;
            comm.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            comm.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            fc.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            fc.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            // The ECM value copied just above is cleared by the next check when IsV34ModemOFF is
            // false. For example, V34 false with ECM true ends as ECM false, while V34 true keeps
            // whatever ECM value was copied.
            fc.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            //512si相当にV34モデムOff = OFFでECM OFFになるのは、おかしいのでECM OFFはFalseにする(Ⅱ18858)
            if ((fc.IsV34ModemOFF == false) && (fc.IsEcmOFF == true)) fc.IsEcmOFF = false;

            DataObjectV515s.Device.Address.Parameter.CInOutSide fcInOut = fc.InOutSide;
            fcInOut.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            fcInOut.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            fc.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            fc.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            // FaxSendMode
            DataObjectV515s.Device.Address.Parameter.CFaxSendMode fs = f.FaxSendMode;
            fs.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            fs.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            fs.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            fs.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            fs.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            DataObjectV515s.Device.Address.Parameter.CTimer timer = fs.Timer;
            timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            DataObjectV515s.Device.Address.Parameter.CTimeAccessValue timerAccess = timer.TimeAccessValue;
            timerAccess.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            timerAccess.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            fs.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            fs.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            // IfaxMode
            DataObjectV515s.Device.Address.Parameter.CCapability capability = f.IfaxMode.Capability;
            capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            DataObjectV515s.Device.Address.Parameter.CResolutionCapability resolution = capability.ResolutionCapability;
            // The V79 resolution flags are strings, converted through ChengeBoolean; an empty
            // string becomes false.
            resolution.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            resolution.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            resolution.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            resolution.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            resolution.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            DataObjectV515s.Device.Address.Parameter.CPaperCapability paper = capability.PaperCapability;
            paper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            paper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            paper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            DataObjectV515s.Device.Address.Parameter.CCompression compression = capability.Compression;
            compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // Runs last, so this mapped flag is the item's final EditFlag. In MoveCollection this
            // overwrites the Appended or Modified flag that made the slot eligible.
            d.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        // 文字列をBooleanに変換
        private static Boolean ChengeBoolean(string strParam)
        {
            // An empty string gives false. Any other value goes to Convert.ToBoolean, which maps
            // null to false, accepts "True" or "False" ignoring case and surrounding spaces, and
            // throws FormatException for any other text.
            if (strParam == "")
            {
                return false;
            }
            else
            {
                return System.Convert.ToBoolean(strParam);
            }
        }
        #endregion

        #region 機能設定用の変換
        /// <summary>
        /// Unlike CreateCollection, no send-mode filtering is applied, so the result has one item
        /// per source entry in the same order.
        /// </summary>
        public static DataObjectV515s.Device.Address.CAbbrCollection Convert(DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            DataObjectV515s.Device.Address.CAbbrCollection retVal = new DataObjectV515s.Device.Address.CAbbrCollection();
            foreach (DataObjectV79.Device.Address.CAbbr source in sourceList)
            {
                retVal.Add(Convert(source));
            }
            return retVal;
        }

        public static DataObjectV515s.Device.Address.CAbbr Convert(DataObjectV79.Device.Address.CAbbr source)
        {
            DataObjectV515s.Device.Address.CAbbr dest = new DataObjectV515s.Device.Address.CAbbr();
            // Defaults are set first, so any property the reflection transfer does not write keeps
            // its default value.
            dest.SetDefault(true);
            // The object-typed alias is needed to pass dest to the ref parameter. dest, not
            // destObject, is returned, so only changes made to the object itself are kept.
            object destObject = dest;
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.FieldToProp);
            // Set after the transfer, so the mapped flag is the final value whatever the transfer
            // copied.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion
    }

    // CGroupAbbrクラスの変換
    public class CGroupAbbr
    {
        /// <summary>
        /// Every source entry is converted, in order.
        /// </summary>
        public static DataObjectV515s.Device.Address.CGroupAbbrCollection Convert(DataObjectV79.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV515s.Device.Address.CGroupAbbrCollection retVal = new DataObjectV515s.Device.Address.CGroupAbbrCollection();
            foreach (DataObjectV79.Device.Address.CGroupAbbr source in sourceList)
            {
                retVal.Add(Convert(source));
            }
            return retVal;
        }

        public static DataObjectV515s.Device.Address.CGroupAbbr Convert(DataObjectV79.Device.Address.CGroupAbbr source)
        {
            DataObjectV515s.Device.Address.CGroupAbbr dest = new DataObjectV515s.Device.Address.CGroupAbbr();
            // The remaining properties are copied one by one after the defaults. AbbrNoList is
            // replaced by a new list holding each source number in order. All three ReferLicence
            // values are taken from the source, unlike CAbbr.ConvertItem, which fixes two of them.
            dest.SetDefault(true);
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            dest.AbbrNoList = new DataObjectV515s.Device.Address.Parameter.CAbbrNoList();
            foreach (string abbrNo in source.AbbrNoList) dest.AbbrNoList.Add(abbrNo);
            dest.Model = source.Model;
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }

    // CProgramKeyクラスの変換
    public class CProgramKey
    {
        /// <summary>
        /// Every source entry is converted, in order.
        /// </summary>
        public static DataObjectV515s.Device.Address.CProgramKeyCollection Convert(DataObjectV79.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV515s.Device.Address.CProgramKeyCollection retVal = new DataObjectV515s.Device.Address.CProgramKeyCollection();
            foreach (DataObjectV79.Device.Address.CProgramKey source in sourceList)
            {
                retVal.Add(Convert(source));
            }
            return retVal;
        }

        public static DataObjectV515s.Device.Address.CProgramKey Convert(DataObjectV79.Device.Address.CProgramKey source)
        {
            // Follows the same order as CAbbr.Convert: defaults first, then the reflection
            // transfer, then the mapped EditFlag, which overrides anything the transfer set.
            DataObjectV515s.Device.Address.CProgramKey dest = new DataObjectV515s.Device.Address.CProgramKey();
            dest.SetDefault(true);
            object destObject = dest;
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.FieldToProp);
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
