/*
 * Converts V79 abbreviated-address entries into V42 ones along two routes. CreateCollection and
 * MoveCollection pass each source entry through IsEnableSendMode, which drops entries whose send
 * mode is NotRegistered. The entries that remain go through ConvertItem, which copies the settings
 * property by property and can either build a new destination item or overwrite one it is handed.
 * MoveCollection uses that overwrite form to refill existing destination slots marked Modified or
 * Deleted instead of appending. The two Convert overloads take a separate route with no send-mode
 * filter: SetDefault, then a reflection-based field-to-property transfer, then the mapped
 * EditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV42.Common;
using DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common;
using V41 = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address;
using V41Com = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using V79Com = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV42.Address
{
    public class CAbbr
    {
        /// <summary>
        /// Builds a new collection holding one freshly created item per source entry that passes
        /// IsEnableSendMode, in source order; an empty source, or one where every entry is
        /// NotRegistered, gives an empty collection.
        /// </summary>
        public static CAbbrCollection CreateCollection(V79.CAbbrCollection sourceList)
        {
            CAbbrCollection destList = new CAbbrCollection();

            foreach (V79.CAbbr source in sourceList)
            {
                // Reset to null on every pass so ConvertItem allocates a new item; reusing one
                // non-null variable across passes would overwrite and re-add the same object each
                // time.
                V41.CAbbr dest = null;

                if (IsEnableSendMode(source))
                {
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return destList;
        }

        /// <summary>
        /// Overwrites destination entries in place, pairing them in order with converted source
        /// entries, and returns how many were written. Only destination entries at or after
        /// intStartIndex with EditFlag Modified or Deleted are used, and only source entries with
        /// EditFlag Appended, Modified or Deleted that pass IsEnableSendMode. For example, with
        /// destination flags Modified, None, Deleted at indexes 2 to 4 and intStartIndex 2, the
        /// slots found are 2 and 4; three qualifying sources fill slot 2 and slot 4, the third is
        /// skipped, and 2 is returned. No item is added to or removed from the collection.
        /// </summary>
        public static int MoveCollection(V79.CAbbrCollection sourceList, ref V41.CAbbrCollection destList, int intStartIndex)
        {
            int[] indexes = null;

            int IndexCount = 0;
            int i = 0;
            V41.CAbbrCollection work = destList;
            // Nothing is written and 0 is returned when intStartIndex is past the last index.
            if (intStartIndex <= work.Count - 1)
            {
                // The first pass only records the indexes of reusable slots and changes nothing,
                // so the second pass fills them in ascending index order.
                for (int j = intStartIndex; j <= work.Count - 1; j++)
                {
                    switch (work[j].EditFlag)
                    {
                        case V41Com.CEnumDefine.EEditFlag.Modified:
                        case V41Com.CEnumDefine.EEditFlag.Deleted:
                            // Array.Resize on a null array creates a one-element array, so indexes
                            // needs no initial allocation; the array grows by one per slot found.
                            Array.Resize(ref indexes, IndexCount + 1);
                            indexes[IndexCount] = j;
                            IndexCount++;
                            break;
                    }
                }

                // With no reusable slot the source is not read at all and 0 is returned.
                if (IndexCount > 0)
                {

                    foreach (V79.CAbbr source in sourceList)
                    {
                        // Entries with any other EditFlag are passed over without using up a slot.
                        switch(source.EditFlag)
                        {
                            case V79Com.CEnumDefine.EEditFlag.Appended :
                            case V79Com.CEnumDefine.EEditFlag.Modified :
                            case V79Com.CEnumDefine.EEditFlag.Deleted :
                                if (IsEnableSendMode(source))
                                {
                                    // Once every collected slot is used, the remaining source
                                    // entries are not written.
                                    if (i >= IndexCount) break;
                                    V41.CAbbr dest = destList[indexes[i]];
                                    // dest is non-null here, so ConvertItem writes into the
                                    // existing destination object instead of creating a new one,
                                    // and the collection keeps the same item reference.
                                    ConvertItem(source, ref dest);
                                    i++;
                                }
                                break;
                        }
                    }
                }
            }

            // i counts only slots actually written, so it is at most the number of Modified or
            // Deleted slots found.
            return i;
        }

        /// <summary>
        /// Returns false only when WhatIsMySendMode reports NotRegistered, and true for every other
        /// send mode.
        /// </summary>
        private static bool IsEnableSendMode(V79.CAbbr source)
        {
            V79Com.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();
            //連携URL送信運用モード適用外データの場合
            if ((sendMode == V79Com.CEnumDefine.SendModeType.NotRegistered) ||
                (sendMode == V79Com.CEnumDefine.SendModeType.NotRegistered ||
                sendMode == V79Com.CEnumDefine.SendModeType.NotRegistered))
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Copies one source entry into dest, first creating dest when it is null, and returns the
        /// same object that dest then refers to. Apart from ReferLicence, which is replaced by a
        /// new object, the nested settings objects are taken from dest as they are and written
        /// through. They must therefore already exist on dest; a null one throws
        /// NullReferenceException.
        /// </summary>
        public static V41.CAbbr ConvertItem(V79.CAbbr source, ref V41.CAbbr dest)
        {
            if (dest == null)
            {
                dest = new V41.CAbbr();
            }

            V41.CAbbr work = dest;
            work.AbbrNo = source.AbbrNo;
            work.Name = source.Name;
            work.SearchKey = source.SearchKey;
            work.IsWellUse = source.IsWellUse;
            work.EnableCommunicationSetting = source.EnableCommunicationSetting;

            //ReferLicence
            work.ReferLicence = new CReferLicence();
            // Only the permitted level comes from the source; the authentication mode is always
            // set to Level and the group number to "0", whatever the source holds.
            work.ReferLicence.UseReferLicence = "Level";                                                                     //参照認証先(Level)
            work.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;                                   //参照認証許可レベル
            work.ReferLicence.ReferGroupNo = "0";                                                                            //禁則文字 MFPSPECUG-13

            //SendConfiguration
            V41.Parameter.CSendConfiguration wkSendConfig = work.SendConfiguration;

            // Each wk local is the destination's own nested object, so assigning through it
            // changes dest directly; no nested object is copied or replaced in this section.
            wkSendConfig.SendGroup = source.SendConfiguration.SendGroup;
            V41.Parameter.CNotificationMode wkNotificationMode = wkSendConfig.NotificationMode;

            wkNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            wkNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            V41.Parameter.CEmailInfo wkEmailInfo = wkSendConfig.EmailInfo;

            wkEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            wkEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            wkSendConfig.TargetAddressType = source.SendConfiguration.TargetAddressType;

            V41.Parameter.CAddressInfo wkAddressInfo = wkSendConfig.AddressInfo;

            wkAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            wkAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // FTP/SMB/
            V41.Parameter.CFtpServerMode wkFtpServerMode = wkAddressInfo.FtpServerMode;

            // Server credentials and locations are copied as they are, with no conversion or
            // checking.
            wkFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            wkFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            wkFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            wkFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            wkFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            wkFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            wkFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            wkFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            V41.Parameter.CSmbMode wkSmbMode = wkAddressInfo.SmbMode;

            wkSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            wkSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            wkSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            wkSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            V41.Parameter.CBoxMode wkBoxMode = wkAddressInfo.BoxMode;

            wkBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            wkBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            wkAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            wkAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            wkAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            V41.Parameter.CIPAddressFaxMode wkIPFaxMode = wkAddressInfo.IPAddressFaxMode;

            wkIPFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            wkIPFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            //WebDavMode
            V41.Parameter.CWebDavMode wkWebDavMode = wkAddressInfo.WebDavMode;
            wkWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            wkWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            wkWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            wkWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            wkWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            wkWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            wkWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            wkAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            wkAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            wkAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            wkAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            wkAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            wkAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            wkAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // FaxConfiguration

            V41.Parameter.CFaxConfiguration wkFaxConfig = work.FaxConfiguration;
            wkFaxConfig.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            V41.Parameter.CFaxCommonMode wkFaxCommonMode = wkFaxConfig.FaxCommonMode;

            wkFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            V41.Parameter.CCommLine wkCommLine = wkFaxCommonMode.CommLine;

            wkCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            // Line is read with Equals below, so a null Line on the source throws
            // NullReferenceException.
            wkCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            // 既設Line3/Line4削除対応
            if ((source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3")) ||
                (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4")))
            {
                // For a source on Line3 or Line4, the Line value is still copied unchanged above,
                // and CommLine is then set to None on the destination.
                wkCommLine.CommLine = "None";
            }

            wkFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            wkFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            wkFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            V41.Parameter.CInOutSide wkInOutSide = wkFaxCommonMode.InOutSide;
            wkInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            wkInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            wkFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            wkFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            V41.Parameter.CFaxSendMode wkFaxSendMode = wkFaxConfig.FaxSendMode;

            wkFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            wkFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            wkFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            wkFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            wkFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            V41.Parameter.CTimer wkTimer = wkFaxSendMode.Timer;
            wkTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            V41.Parameter.CTimeAccessValue wkTimeAccessValue = wkTimer.TimeAccessValue;
            wkTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            wkTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            wkFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            wkFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            V41.Parameter.CCapability wkIFAXCapability = wkFaxConfig.IfaxMode.Capability;
            wkIFAXCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            V41.Parameter.CResolutionCapability wkResolutionCapability = wkIFAXCapability.ResolutionCapability;

            // The resolution flags are strings on the source and booleans on the destination;
            // ChengeBoolean turns an empty string into false.
            wkResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            wkResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            wkResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            wkResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            wkResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            V41.Parameter.CPaperCapability wkPaperCapability = wkIFAXCapability.PaperCapability;

            wkPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            wkPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            wkPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            V41.Parameter.CCompression wkCompression = wkIFAXCapability.Compression;

            wkCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            wkCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            wkCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            wkCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // EditFlag
            work.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // Returns dest, which after the null check above is also the object the caller's ref
            // variable points to.
            return dest;
        }

        /// <summary>
        /// An empty string gives false; any other value goes to Convert.ToBoolean, which returns
        /// false for null, accepts True or False without regard to case, and throws FormatException
        /// for anything else.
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
        /// Converts every entry through the reflection-based Convert overload, keeping order and
        /// applying no send-mode filter, unlike CreateCollection.
        /// </summary>
        public static V41.CAbbrCollection Convert(V79.CAbbrCollection sourceList)
        {
            CAbbrCollection collection = new CAbbrCollection();
            foreach (V79.CAbbr source in sourceList)
            {
                collection.Add(Convert(source));
            }
            return collection;
        }

        public static V41.CAbbr Convert(V79.CAbbr source)
        {
            V41.CAbbr dest = new V41.CAbbr();
            // SetDefault runs first so any destination member the transfer does not write keeps
            // its default value.
            dest.SetDefault(true);
            object objSource = source;
            object objDest = dest;

            CTransferByReflection.Transfer(objSource, ref objDest, CTransferByReflection.CopyMethod.FieldToProp);
            // Set after the transfer so the value mapped by CCommon.GetEditFlag is the final
            // EditFlag on dest.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

    }
}
