/*
 * Converts V515s address-book abbreviation entries into V711 entries by three routes. Convert maps
 * every entry through a reflection-based transfer onto a defaulted object. CreateCollection keeps
 * only entries whose send mode passes IsEnableSendMode and copies each one field by field through
 * ConvertItem. MoveCollection writes eligible source entries over existing destination entries
 * that are flagged Deleted or Appended, reusing those slots in place. Each route finishes by
 * mapping the edit flag through CCommon.GetEditFlag, because the V515s and V711 EEditFlag enums
 * are separate types.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V515stoV711.Common;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V515stoV711.Address
{
    public class CAbbr
    {
        #region Public メソッド

        /// <summary>
        /// Converts every entry in order, with no send-mode filter, so the result has exactly as
        /// many items as sourceList. A null sourceList throws when the foreach starts.
        /// </summary>
        public static DataObjectV711.Device.Address.CAbbrCollection Convert(
            DataObjectV515s.Device.Address.CAbbrCollection sourceList)
        {
            // 戻り値
            DataObjectV711.Device.Address.CAbbrCollection returnValue =
                new DataObjectV711.Device.Address.CAbbrCollection();

            // プロパティをコピーする
            foreach (DataObjectV515s.Device.Address.CAbbr source in sourceList)
            {
                returnValue.Add(Convert(source));
            }

            return returnValue;
        }

        /// <summary>
        /// Creates a V711 entry, initialises it with SetDefault(true), and then lets
        /// CTransferByReflection copy the source's properties onto the entry's fields.
        /// </summary>
        public static DataObjectV711.Device.Address.CAbbr Convert(
            DataObjectV515s.Device.Address.CAbbr source)
        {
            // 戻り値
            DataObjectV711.Device.Address.CAbbr returnValue =
                new DataObjectV711.Device.Address.CAbbr();

            returnValue.SetDefault(true);

            // The transfer takes its target by ref as object, so the entry has to be held in an
            // object variable. returnValue and param refer to the same instance.
            object param = returnValue;

            CTransferByReflection.Transfer(source, ref param, CTransferByReflection.CopyMethod.PropToField);
            // The edit flag is assigned after the transfer, so this mapped value replaces anything
            // the transfer wrote to EditFlag.
            returnValue.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return returnValue;
        }

        /// <summary>
        /// Unlike Convert, this method drops entries whose send mode is Ftp, WebDav or Box. It also
        /// builds each kept entry with ConvertItem's explicit copy rather than with reflection.
        /// Three sources with modes Fax, Ftp and Email therefore give two results, in the same
        /// relative order.
        /// </summary>
        public static DataObjectV711.Device.Address.CAbbrCollection CreateCollection(
            DataObjectV515s.Device.Address.CAbbrCollection sourceList)
        {
            // 戻り値
            DataObjectV711.Device.Address.CAbbrCollection returnValue = new DataObjectV711.Device.Address.CAbbrCollection();

            foreach (DataObjectV515s.Device.Address.CAbbr source in sourceList)
            {
                // V7用にコンバート
                DataObjectV711.Device.Address.CAbbr dest = null;

                // 送信モードが適合ならば、作成して戻り値コレクションに
                if (IsEnableSendMode(source))
                {
                    // dest is reset to null on each pass, so ConvertItem creates a fresh entry for
                    // every added item.
                    returnValue.Add(
                        ConvertItem(source, ref dest));
                }
            }

            return returnValue;
        }

        /// <summary>
        /// 
        /// 既存のオブジェクトにコピーする
        /// 
        /// </summary>
        public static int MoveCollection(
            DataObjectV515s.Device.Address.CAbbrCollection sourceList,
            ref DataObjectV711.Device.Address.CAbbrCollection destList,
            int intStartIndex)
        {
            // Returns how many source entries were written into destination slots. apnDestIndex
            // collects the indexes of reusable slots, nDest counts them, and nSrc counts the slots
            // already filled. Worked example: destination flags are Registered, Deleted,
            // Registered, Appended, Deleted, and intStartIndex is 2. The recorded slots are 3 and
            // 4, so nDest is 2. Sources A (Registered), B (Deleted), C (Modified, Ftp), D
            // (Modified) and E (Registered) are then checked. A goes to slot 3 and D to slot 4. B
            // fails the flag test, C fails the send-mode test, and E finds no slot left, so the
            // method returns 2.
            int[] apnDestIndex = null;

            int nSrc = 0;
            int nDest = 0;

            DataObjectV711.Device.Address.CAbbrCollection dest = destList;

            int i = 0;

            // When the start index is past the last element nothing is scanned and 0 is
            // returned; with 3 entries a start of 3 already skips the loop.
            if (intStartIndex < dest.Count)
            {
                // Only indexes from intStartIndex onward are scanned, so slots before the start
                // are never reused.
                for (i = intStartIndex; i <= (dest.Count - 1); i++)
                {
                    switch (dest[i].EditFlag)
                    {
                        case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                        case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:

                            int[] tmp = apnDestIndex;

                            // The index array grows by exactly one element for each hit. The old
                            // contents are copied across, and Math.Min resolves to the old length,
                            // because tmp always holds nDest items.
                            apnDestIndex = new int[nDest + 1];
                            if (tmp != null)
                            {
                                Array.Copy(
                                    tmp,
                                    apnDestIndex,
                                    Math.Min(nDest + 1, tmp.Length));
                            }

                            apnDestIndex[nDest] = i;
                            nDest = nDest + 1;
                            break;
                    }
                }

                // When no Deleted or Appended slot is found, the source list is not read at all
                // and 0 is returned.
                if (nDest > 0)
                {
                    // Source entries are taken in list order, and each eligible one fills the next
                    // recorded slot. Only sources flagged Registered or Modified qualify.
                    foreach (DataObjectV515s.Device.Address.CAbbr source in sourceList)
                    {
                        switch (source.EditFlag)
                        {
                            case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified:

                                // 送信モードが適合ならば...
                                if (IsEnableSendMode(source) && nSrc < nDest)
                                {
                                    // apnDestIndex[nSrc] is read only while recorded slots remain;
                                    // further eligible source entries are not moved.
                                    DataObjectV711.Device.Address.CAbbr destAbbr = dest[apnDestIndex[nSrc]];

                                    // destAbbr is the entry already in the list, so ConvertItem
                                    // overwrites it in place. That includes its EditFlag, which is
                                    // replaced with the mapped source flag.
                                    ConvertItem(source, ref destAbbr);

                                    nSrc = nSrc + 1;
                                }
                                break;
                        }
                    }
                }
            }

            return nSrc;
        }

        #endregion Public メソッド


        #region Private メソッド

        // 送信モードが適合かどうか
        static bool IsEnableSendMode(DataObjectV515s.Device.Address.CAbbr source)
        {
            // Returns false for the Ftp, WebDav and Box send modes, and true for every other mode,
            // including any value not named here.
            DataObjectV515s.Device.Common.CEnumDefine.SendModeType type = source.WhatIsMySendMode();
            switch (type)
            {
                case DataObjectV515s.Device.Common.CEnumDefine.SendModeType.Ftp:
                case DataObjectV515s.Device.Common.CEnumDefine.SendModeType.WebDav:
                case DataObjectV515s.Device.Common.CEnumDefine.SendModeType.Box:
                    return false;

                default:
                    return true;
            }
        }

        /// <summary>
        /// Copies a V515s entry field by field into dest. When dest is null, a new entry is created
        /// first. Otherwise the existing object is updated in place, and the same reference is
        /// returned. SetDefault is not called here. Nested objects on both sides are dereferenced
        /// without null checks, so the source must carry every nested section, and the destination
        /// must already hold every nested section except ReferLicence.
        /// </summary>
        public static DataObjectV711.Device.Address.CAbbr ConvertItem(
            DataObjectV515s.Device.Address.CAbbr source, ref DataObjectV711.Device.Address.CAbbr dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV711.Device.Address.CAbbr();
            }

            // プロパティをコピーする
            DataObjectV711.Device.Address.CAbbr returnValue = dest;

            // 個々のプロパティはトランスファーを使用せず・・
            returnValue.AbbrNo = source.AbbrNo;
            returnValue.Name = source.Name;
            returnValue.SearchKey = source.SearchKey;
            returnValue.IsWellUse = source.IsWellUse;
            returnValue.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is replaced with a new object rather than updated, so any previous
            // licence settings on a reused dest are discarded. Only ReferPossibleLevel comes from
            // the source.
            returnValue.ReferLicence = new DataObjectV711.Device.Address.Parameter.CReferLicence();
            returnValue.ReferLicence.UseReferLicence = "Level"; // 固定
            returnValue.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            returnValue.ReferLicence.ReferGroupNo = "0"; // GroupAbbrの管理番号。不明なので"0"固定

            // The remaining sections are reached through local aliases of the destination's
            // existing nested objects. Each assignment therefore changes dest itself.
            DataObjectV711.Device.Address.Parameter.CSendConfiguration sendConfiguration = returnValue.SendConfiguration;

            sendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            DataObjectV711.Device.Address.Parameter.CNotificationMode notificationMode = sendConfiguration.NotificationMode;
            notificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            notificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            DataObjectV711.Device.Address.Parameter.CEmailInfo emailInfo = sendConfiguration.EmailInfo;
            emailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            emailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            sendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            DataObjectV711.Device.Address.Parameter.CAddressInfo addressInfo = sendConfiguration.AddressInfo;
            addressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            addressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            DataObjectV711.Device.Address.Parameter.CFtpServerMode ftp = addressInfo.FtpServerMode;
            ftp.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            ftp.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            ftp.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            ftp.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            ftp.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            ftp.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            ftp.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            ftp.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            DataObjectV711.Device.Address.Parameter.CSmbMode smb = addressInfo.SmbMode;
            smb.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            smb.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            smb.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            smb.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            DataObjectV711.Device.Address.Parameter.CBoxMode box = addressInfo.BoxMode;
            box.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            box.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            addressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            addressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            addressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            DataObjectV711.Device.Address.Parameter.CIPAddressFaxMode ipfax = addressInfo.IPAddressFaxMode;
            ipfax.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            ipfax.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            DataObjectV711.Device.Address.Parameter.CWebDavMode webdav = addressInfo.WebDavMode;
            webdav.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            webdav.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            webdav.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            webdav.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            webdav.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            webdav.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            webdav.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            addressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            addressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            addressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            addressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            addressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            addressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            addressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // Fax settings are copied member by member. The only value altered along the way is
            // the V34 flag just below.
            DataObjectV711.Device.Address.Parameter.CFaxConfiguration faxConfiguration = returnValue.FaxConfiguration;

            faxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;


            DataObjectV711.Device.Address.Parameter.CFaxCommonMode faxCommon = faxConfiguration.FaxCommonMode;
            faxCommon.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            DataObjectV711.Device.Address.Parameter.CCommLine commline = faxCommon.CommLine;
            commline.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            commline.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            faxCommon.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            faxCommon.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            faxCommon.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            // コピー時、V34をOFFにして、ECMをOFFにしているにも関わらず、
            // ファクスメニュー内のtoのボタン内テキストV34ON/ECMOFFが表示されてしまう。
            if (faxCommon.IsV34ModemOFF && faxCommon.IsEcmOFF)
            {
                // Example: a source with IsV34ModemOFF true and IsEcmOFF true gives a result with
                // IsV34ModemOFF false and IsEcmOFF true. When only one of the two flags is set,
                // both are copied unchanged.
                faxCommon.IsV34ModemOFF = false;
            }

            DataObjectV711.Device.Address.Parameter.CInOutSide inOutSide = faxCommon.InOutSide;
            inOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            inOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            faxCommon.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            faxCommon.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            DataObjectV711.Device.Address.Parameter.CFaxSendMode faxSend = faxConfiguration.FaxSendMode;
            faxSend.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            faxSend.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            faxSend.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            faxSend.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            faxSend.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            DataObjectV711.Device.Address.Parameter.CTimer timer = faxSend.Timer;
            timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            DataObjectV711.Device.Address.Parameter.CTimeAccessValue timeAccessValue = timer.TimeAccessValue;
            timeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            timeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            faxSend.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            faxSend.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            DataObjectV711.Device.Address.Parameter.CCapability capability = faxConfiguration.IfaxMode.Capability;
            capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            DataObjectV711.Device.Address.Parameter.CResolutionCapability resolution = capability.ResolutionCapability;
            // The V515s resolution values are strings, and ChengeBoolean turns each one into the
            // bool that V711 uses.
            resolution.IsResol200_100 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            resolution.IsResol200_200 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            resolution.IsResol300_300 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            resolution.IsResol400_400 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            resolution.IsResol600_600 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            DataObjectV711.Device.Address.Parameter.CPaperCapability paper = capability.PaperCapability;
            paper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            paper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            paper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            DataObjectV711.Device.Address.Parameter.CCompression compression = capability.Compression;
            compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            //インクリメント変更いらない
            returnValue.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // dest and returnValue are the same object, so the caller's ref variable and the
            // return value always agree.
            return dest;
        }

        // bool象へ変換
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string gives false. Any other text goes to System.Convert.ToBoolean, which
            // gives false for null, accepts "True" or "false" in any letter case, and throws
            // FormatException for text such as "1" or "yes".
            if (strParam == "")
            {
                return false;
            }

            return System.Convert.ToBoolean(strParam);
        }

        #endregion Private メソッド
    }
}
