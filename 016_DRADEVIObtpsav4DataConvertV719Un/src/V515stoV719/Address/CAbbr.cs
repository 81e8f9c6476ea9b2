/*
 * Converts V515s cabinet abbreviated destinations into V719 entries. It has three paths.
 * CreateCollection drops entries whose send mode is not registered or is SMB, and copies each
 * remaining one through ConvertItem by explicit field assignment. MoveCollection writes source
 * entries into existing destination slots in place. Convert copies every entry by reflection onto
 * a default-initialised object, with no filtering. Every path ends by mapping the source EditFlag
 * through CCommon.GetEditFlag, so the flag never comes from the raw copy.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V515stoV719.Address
{
    public class CAbbr
    {
        /// <summary>
        /// キャビネット短縮宛先情報の移し替え
        /// </summary>
        /// <param name="sourceList">移し替え前リスト</param>
        /// <returns>移し替え先リスト</returns>
        public static DataObjectV719.Device.Address.CAbbrCollection CreateCollection(
            DataObjectV515s.Device.Address.CAbbrCollection sourceList)
        {
            // The result keeps source order but can be shorter than the source, because filtered
            // entries leave no gap. A null sourceList throws when the foreach starts.
            DataObjectV719.Device.Address.CAbbrCollection destList
                = new DataObjectV719.Device.Address.CAbbrCollection();

            foreach (DataObjectV515s.Device.Address.CAbbr source in sourceList)
            {
                // Passing a null dest makes ConvertItem allocate a fresh V719 entry for each
                // source entry, so no two results share an object.
                DataObjectV719.Device.Address.CAbbr dest
                    = null;
                if (IsEnableSendMode(source))
                {
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return destList;
        }

        /// <summary>
        /// キャビネット短縮宛先情報の移動
        /// </summary>
        /// <param name="sourceList">移し替え前リスト</param>
        /// <param name="destList">移し替え先リスト</param>
        /// <param name="intStartIndex">移動開始インデックス（この番号以降の内容をUtilityのリストにコピーする）</param>
        /// <returns>移動件数</returns>
        public static int MoveCollection(
            DataObjectV515s.Device.Address.CAbbrCollection sourceList,
            ref DataObjectV719.Device.Address.CAbbrCollection destList,
            int intStartIndex)
        {
            // ia_Index holds the destination positions that may be overwritten. intSourceIndex
            // counts how many were collected, and intDestIndex counts how many have been filled so
            // far.
            int[] ia_Index = null;
            int intSourceIndex = 0;
            int intDestIndex = 0;

            // This is the same reference as destList. ConvertItem therefore changes the caller's
            // existing entries, and the ref parameter itself is never reassigned.
            DataObjectV719.Device.Address.CAbbrCollection utilityCollection = destList;
            // Nothing is moved when the start index is past the last slot, or when the list is
            // empty; the method then returns 0.
            if (intStartIndex <= utilityCollection.Count - 1)
            {
                // Only slots from intStartIndex to the end are examined, and a slot is collected
                // when its EditFlag equals Modified.
                for (int i = intStartIndex; i <= utilityCollection.Count - 1; i++)
                {
                    DataObjectV719.Device.Common.CEnumDefine.EEditFlag eFlag = utilityCollection[i].EditFlag;
                    if ((eFlag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified) || (eFlag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified))
                    {
                        // The array grows by one element per match, and earlier indices are copied
                        // across. For example, after slots 3 and 5 match, ia_Index is [3, 5] and
                        // intSourceIndex is 2.
                        int[] work = ia_Index;
                        ia_Index = new int[intSourceIndex + 1];
                        if (work != null)
                        {
                            Array.Copy(work, ia_Index, Math.Min(intSourceIndex + 1, work.Length));
                        }
                        ia_Index[intSourceIndex] = i;
                        intSourceIndex++;
                    }
                }

                // When no slot was collected, the source list is not read at all and the method
                // returns 0.
                if (intSourceIndex > 0)
                {
                    foreach (DataObjectV515s.Device.Address.CAbbr source in sourceList)
                    {
                        CEnumDefine.EEditFlag eFlag = source.EditFlag;
                        // A source entry is only used if it is NoChange, Add or LicenseChange and
                        // has a usable send mode. Once every collected slot has been filled, the
                        // remaining entries are skipped.
                        if ((eFlag == CEnumDefine.EEditFlag.Registered)
                            || (eFlag == CEnumDefine.EEditFlag.Appended)
                            || (eFlag == CEnumDefine.EEditFlag.Modified))
                        {
                            // Source entries fill the collected slots in order. Take slots [3, 5]
                            // and source entries A (Registered, FTP), B (Appended, SMB) and C
                            // (Modified, fax). A overwrites slot 3, B is skipped by the send-mode
                            // check, and C overwrites slot 5. The method then returns 2.
                            if (intDestIndex < intSourceIndex && IsEnableSendMode(source))
                            {
                                DataObjectV719.Device.Address.CAbbr utility
                                    = utilityCollection[ia_Index[intDestIndex]];
                                // The slot's existing object is passed as dest, so it is updated
                                // in place rather than replaced. Its ReferLicence is still swapped
                                // for a new object.
                                ConvertItem(source, ref utility);

                                intDestIndex++;
                            }
                        }
                    }
                }
            }

            // The result is the number of slots actually overwritten. It never exceeds the number
            // of slots collected and can be smaller when too few source entries qualify.
            return intDestIndex;
        }

        /// <summary>
        /// 利用可能なSendModeか？
        /// </summary>
        /// <returns>True:利用可能</returns>
        private static bool IsEnableSendMode(
            DataObjectV515s.Device.Address.CAbbr source)
        {
            // The mode comes from the source entry itself. Only NotRegistered and Smb are
            // rejected, and every other mode counts as usable.
            CEnumDefine.SendModeType sendMode
                = source.WhatIsMySendMode();
            if (sendMode == CEnumDefine.SendModeType.NotRegistered ||
                    sendMode == CEnumDefine.SendModeType.NotRegistered ||
                    sendMode == CEnumDefine.SendModeType.Smb)
            {
                return false;
            }

            return true;
        }
        
        /// <summary>
        /// ConvertItem fills the dest it is given or, if dest is null, creates one and writes it
        /// back through the ref. It returns the same object either way. Every nested object on dest
        /// and on source must already exist, because none are created here apart from ReferLicence.
        /// </summary>
        public static DataObjectV719.Device.Address.CAbbr ConvertItem(
            DataObjectV515s.Device.Address.CAbbr source,
            ref DataObjectV719.Device.Address.CAbbr dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV719.Device.Address.CAbbr();
            }

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // 参照権限
            dest.ReferLicence = new DataObjectV719.Device.Address.Parameter.CReferLicence();
            // The reference licence is rebuilt each time. UseReferLicence is fixed to "Level" and
            // ReferGroupNo to "0", and only the possible level comes from the source.
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            // SendConfiguration
            DataObjectV719.Device.Address.Parameter.CSendConfiguration sendConfiguration = dest.SendConfiguration;
            // From here on, values are written into sub-objects dest already owns, reached through
            // local aliases, so a null sub-object on either side throws.
            sendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            DataObjectV719.Device.Address.Parameter.CNotificationMode notification = sendConfiguration.NotificationMode;
            notification.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            notification.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            DataObjectV719.Device.Address.Parameter.CEmailInfo emailInfo = sendConfiguration.EmailInfo;
            emailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            emailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            sendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            DataObjectV719.Device.Address.Parameter.CAddressInfo addressInfo = sendConfiguration.AddressInfo;
            addressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            addressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            DataObjectV719.Device.Address.Parameter.CFtpServerMode ftp = addressInfo.FtpServerMode;
            // FTP credentials, including the password, are copied across as they stand.
            ftp.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            ftp.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            ftp.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            ftp.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            ftp.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            ftp.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            ftp.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            ftp.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            DataObjectV719.Device.Address.Parameter.CSmbMode smb = addressInfo.SmbMode;
            smb.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            smb.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            smb.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            smb.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            DataObjectV719.Device.Address.Parameter.CBoxMode box = addressInfo.BoxMode;
            box.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            box.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            addressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            addressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            addressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            DataObjectV719.Device.Address.Parameter.CIPAddressFaxMode ipFax = addressInfo.IPAddressFaxMode;
            ipFax.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            ipFax.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            DataObjectV719.Device.Address.Parameter.CWebDavMode webDav = addressInfo.WebDavMode;
            webDav.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            webDav.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            webDav.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            webDav.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            webDav.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            webDav.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            webDav.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            addressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            addressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            addressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            addressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            addressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            addressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            // The S/MIME data is assigned directly rather than rebuilt field by field like
            // SmimeSetting above.
            addressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            //FaxConfiguration
            DataObjectV719.Device.Address.Parameter.CFaxConfiguration faxConfiguration = dest.FaxConfiguration;
            faxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            DataObjectV719.Device.Address.Parameter.CFaxCommonMode faxCommon = faxConfiguration.FaxCommonMode;
            faxCommon.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            DataObjectV719.Device.Address.Parameter.CCommLine commLine = faxCommon.CommLine;
            commLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            commLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            faxCommon.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            faxCommon.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            faxCommon.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            // ECM off and V.34 modem off are not kept together; when both are set, V.34 off is
            // cleared. For example, a source with IsEcmOFF true and IsV34ModemOFF true gives a
            // destination with IsEcmOFF true and IsV34ModemOFF false.
            if (faxCommon.IsV34ModemOFF && faxCommon.IsEcmOFF)
            {
                faxCommon.IsV34ModemOFF = false;
            }

            DataObjectV719.Device.Address.Parameter.CInOutSide inOutSide = faxCommon.InOutSide;
            inOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            inOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            faxCommon.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            faxCommon.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            DataObjectV719.Device.Address.Parameter.CFaxSendMode faxSend = faxConfiguration.FaxSendMode;
            faxSend.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            faxSend.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            faxSend.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            faxSend.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            faxSend.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            DataObjectV719.Device.Address.Parameter.CTimer timer = faxSend.Timer;
            timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            DataObjectV719.Device.Address.Parameter.CTimeAccessValue timeAccessValue = timer.TimeAccessValue;
            timeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            timeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            faxSend.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            faxSend.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            DataObjectV719.Device.Address.Parameter.CCapability ifaxCapability = faxConfiguration.IfaxMode.Capability;
            ifaxCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            DataObjectV719.Device.Address.Parameter.CResolutionCapability resolution = ifaxCapability.ResolutionCapability;
            // The V515s resolution flags are strings, while V719 uses booleans, so each one goes
            // through ChengeBoolean.
            resolution.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            resolution.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            resolution.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            resolution.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            resolution.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            DataObjectV719.Device.Address.Parameter.CPaperCapability paper = ifaxCapability.PaperCapability;
            paper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            paper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            paper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            DataObjectV719.Device.Address.Parameter.CCompression compression = ifaxCapability.Compression;
            compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The flag is mapped, not copied, so the destination uses V719 edit-flag values.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// An empty string gives false. Any other value goes to Convert.ToBoolean, which gives
        /// false for null, accepts "True" or "False" in any letter case, and throws a
        /// FormatException for any other text.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            if (strParam == "") return false;
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// キャビネット短縮宛先リストの変換
        /// </summary>
        /// <param name="sourceList">変換前リスト</param>
        /// <returns>変換先リスト</returns>
        public static DataObjectV719.Device.Address.CAbbrCollection Convert(
            DataObjectV515s.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this overload converts every entry, including those with an
            // SMB or unregistered send mode.
            DataObjectV719.Device.Address.CAbbrCollection destList
                = new DataObjectV719.Device.Address.CAbbrCollection();

            foreach (DataObjectV515s.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// キャビネット短縮宛先情報の変換
        /// </summary>
        /// <param name="source">変換前情報</param>
        /// <returns>変換先情報</returns>
        public static DataObjectV719.Device.Address.CAbbr Convert(
            DataObjectV515s.Device.Address.CAbbr source)
        {
            DataObjectV719.Device.Address.CAbbr dest
                = new DataObjectV719.Device.Address.CAbbr();

            // リバーシブルクラスのデフォルト値セットを行う
            dest.SetDefault(true);

            // The entry is boxed into an object variable because Transfer takes a ref object. dest
            // still refers to the original instance, so dest sees only changes Transfer makes to
            // that instance, not a replacement assigned to objDest.
            object objDest = dest;

            CTransferByReflection.Transfer(
                    source, 
                    ref objDest, 
                    CTransferByReflection.CopyMethod.PropToField);

            // This overrides whatever the reflection copy put into EditFlag with the mapped V719
            // value.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);


            return dest;
        }
    }
}
