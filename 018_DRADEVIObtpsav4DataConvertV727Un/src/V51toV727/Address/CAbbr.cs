// Written from the V51toV79 copy of this class in DataConvertV79 (020), read as V7.27.
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V51toV727.Common;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;
using System;
using System.Linq;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V51toV727.Address
{
    /// <summary>
    /// CAbbrクラスの変換
    /// </summary>
    public class CAbbr
    {
        #region Static Method
        /// <summary>
        /// コレクション型の変換
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換後</returns>
        public static CAbbrCollection CreateCollection(
            DataObjectV51.Device.Address.CAbbrCollection sourceList)
        {
            // Each sendable source entry becomes a new V727 object, in source order. Entries whose
            // send mode is NotRegistered or None are dropped, so a list of three with the middle
            // one in mode None yields two. An empty source gives an empty collection.
            CAbbrCollection oAbbrCollection = new CAbbrCollection();
            foreach (DataObjectV51.Device.Address.CAbbr source in sourceList)
            {
                // Reset to null on each pass so that ConvertItem builds a new object. Without the
                // reset, the object added on the previous pass would be overwritten.
                DataObjectV727.Device.Address.CAbbr dest = null;
                if (IsEnableSendMode(source))
                {
                    // ConvertItem returns the same instance it stored in dest, so the added item
                    // and dest are one object.
                    oAbbrCollection.Add(ConvertItem(source, ref dest));
                }
            }
            return oAbbrCollection;
        }

        /// <summary>
        /// 送信条件によるコレクション型の変換
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <param name="destList">変換先</param>
        /// <param name="intStartIndex">追加先の開始位置</param>
        public static int MoveCollection(
            DataObjectV51.Device.Address.CAbbrCollection sourceList, 
            ref CAbbrCollection destList,
            int intStartIndex)
        {
            // Collects, in ascending order, the destList indices whose entries may be overwritten.
            // It stays null until the first such slot is found.
            int[] aryIndex = null;
            // Counts the source entries written into destList and is the return value.
            int intCount = 0;
            // Nothing is moved when intStartIndex is past the last index, and then 0 is returned.
            // With 5 entries, start 3 scans indices 3 and 4, and start 4 scans index 4.
            if (intStartIndex <= destList.Count - 1)
            {
                // Number of reusable slots found so far, and also the current length of aryIndex.
                int intCh = 0;
                // intStartIndex must not be negative, because the loop reads destList starting at
                // that index.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Only entries flagged Appended or Deleted are taken as reusable slots.
                    // Entries with any other flag are left untouched.
                    switch (destList[i].EditFlag)
                    {
                        case DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            {
                                // The array grows by one for each slot found: the old entries are
                                // copied into a new array one longer, and the new index goes in
                                // the last place. With slots at 2 and 4, aryIndex goes from null
                                // to [2] and then to [2, 4].
                                int[] tmpAry = aryIndex;
                                aryIndex = new int[intCh + 1];
                                if (tmpAry != null)
                                {
                                    // tmpAry has exactly intCh entries, so this bound copies all
                                    // of them.
                                    Array.Copy(tmpAry, aryIndex,
                                        Math.Min(intCh + 1, tmpAry.Length));
                                }
                                aryIndex[intCh] = i;
                                intCh++;
                            }
                            break;
                    }
                }
                // With no reusable slot, the source list is not read and 0 is returned.
                if (intCh > 0)
                {
                    // Source entries fill the slots in list order and ascending index order. With
                    // slots [2, 4] and three qualifying source entries, the first overwrites index
                    // 2, the second overwrites index 4, and the loop then stops and 2 is returned.
                    foreach (DataObjectV51.Device.Address.CAbbr source in sourceList)
                    {
                        if (intCount >= intCh) break;
                        // Only source entries flagged Registered or Modified, and with a send mode
                        // other than NotRegistered or None, are moved. Any other entry is skipped
                        // without using a slot.
                        switch (source.EditFlag)
                        {
                            case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified:
                                if (IsEnableSendMode(source))
                                {
                                    // aryIndex has only intCh entries; qualifying source entries
                                    // beyond them are not moved.
                                    DataObjectV727.Device.Address.CAbbr dest =
                                        destList[aryIndex[intCount]];
                                    // dest already points at the list entry, so ConvertItem fills
                                    // it in place. The entry's EditFlag is replaced by the mapped
                                    // source flag, so a slot that was Appended or Deleted ends up
                                    // Registered or Modified.
                                    ConvertItem(source, ref dest);
                                    intCount++;
                                }
                                break;
                        }
                    }
                }
            }
            // Never more than the number of Appended or Deleted slots at or after intStartIndex,
            // and never more than the number of qualifying source entries.
            return intCount;
        }

        /// <summary>
        /// 送信条件により送信先リストを変換するか判定する
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>判定結果</returns>
        private static bool IsEnableSendMode(
            DataObjectV51.Device.Address.CAbbr source)
        {
            // The mode comes from the entry's WhatIsMySendMode rather than a stored field.
            // CreateCollection and MoveCollection both use this check, so both skip the same
            // entries.
            DataObjectV51.Device.Common.CEnumDefine.SendModeType send =
                source.WhatIsMySendMode();
            // Only NotRegistered and None are rejected; every other SendModeType value counts as
            // sendable.
            switch (send)
            {
                case DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                case DataObjectV51.Device.Common.CEnumDefine.SendModeType.None:
                    return false;
                default:
                    return true;
            }
        }

        /// <summary>
        /// 個別の変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換後</returns>
        public static DataObjectV727.Device.Address.CAbbr ConvertItem(
            DataObjectV51.Device.Address.CAbbr source,
            ref DataObjectV727.Device.Address.CAbbr dest)
        {
            // A null dest gets a new object, which is also handed back through the ref parameter.
            // A non-null dest is filled in place, which is how MoveCollection overwrites a list
            // entry.
            if (dest == null)
            {
                dest = new DataObjectV727.Device.Address.CAbbr();
            }

            // Abbr and dest are the same instance, and that instance is what the method returns.
            DataObjectV727.Device.Address.CAbbr Abbr = dest;

            // アドレスのコピー
            Abbr.AbbrNo = source.AbbrNo;
            Abbr.Name = source.Name;
            Abbr.SearchKey = source.SearchKey;
            Abbr.IsWellUse = source.IsWellUse;
            Abbr.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence
            Abbr.ReferLicence = new CReferLicence();
            // ReferLicence is replaced by a new object rather than filled in. Only
            // ReferPossibleLevel comes from the source; UseReferLicence is always Level and
            // ReferGroupNo is always 0, whatever the source held.
            Abbr.ReferLicence.UseReferLicence = "Level";
            Abbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            Abbr.ReferLicence.ReferGroupNo = "0";

            // SendConfiguration
            DataObjectV727.Device.Address.Parameter.CSendConfiguration conf = Abbr.SendConfiguration;
            // From here on, the code writes into the sub-objects already on dest instead of
            // creating new ones. Any of their fields not assigned below keeps the value dest had
            // before: a default, or in MoveCollection the overwritten entry's old value.
            conf.SendGroup = source.SendConfiguration.SendGroup;

            // SendConfiguration - NotificationMode
            DataObjectV727.Device.Address.Parameter.CNotificationMode note = conf.NotificationMode;
            note.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            // Of the notification email settings, only ToInfo is carried over.
            note.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            // SendConfiguration - EmailInfo
            DataObjectV727.Device.Address.Parameter.CEmailInfo note_email = conf.EmailInfo;
            note_email.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            note_email.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            // SendConfiguration - TargetAddress
            conf.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // SendConfiguration - AddressInfo
            DataObjectV727.Device.Address.Parameter.CAddressInfo dest_addr = conf.AddressInfo;
            // This copies the stored SendMode field. IsEnableSendMode instead filters on
            // WhatIsMySendMode, so the two values come from different members.
            dest_addr.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            dest_addr.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // SendConfiguration - AddressInfo - FtpServerMode
            DataObjectV727.Device.Address.Parameter.CFtpServerMode dest_ftp =
                dest_addr.FtpServerMode;
            // The FTP settings, including the password, are copied one field at a time with no
            // check or change.
            dest_ftp.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            dest_ftp.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            dest_ftp.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            dest_ftp.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            dest_ftp.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            dest_ftp.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            dest_ftp.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            dest_ftp.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            // SendConfiguration - AddressInfo - SmbMode
            DataObjectV727.Device.Address.Parameter.CSmbMode dest_smb = dest_addr.SmbMode;
            // The SMB host, user, password and folder are copied the same way.
            dest_smb.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            dest_smb.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            dest_smb.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            dest_smb.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            // SendConfiguration - AddressInfo - BoxMode
            DataObjectV727.Device.Address.Parameter.CBoxMode dest_box = dest_addr.BoxMode;
            dest_box.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            dest_box.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            // SendConfiguration - AddressInfo - FaxMode
            dest_addr.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            // SendConfiguration - AddressInfo - IfaxMode
            dest_addr.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            // SendConfiguration - AddressInfo - SipFaxMode
            dest_addr.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            // SendConfiguration - AddressInfo - IPFax
            DataObjectV727.Device.Address.Parameter.CIPAddressFaxMode dest_ipaddr_fax =
                dest_addr.IPAddressFaxMode;
            dest_ipaddr_fax.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            dest_ipaddr_fax.PortNo = 
                source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            // SendConfiguration - AddressInfo - WEBDAV
            DataObjectV727.Device.Address.Parameter.CWebDavMode dest_webdav= dest_addr.WebDavMode;
            dest_webdav.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            dest_webdav.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            dest_webdav.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            dest_webdav.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            dest_webdav.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            dest_webdav.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            dest_webdav.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // SendConfiguration - AddressInfo - 
            dest_addr.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            dest_addr.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;


            // The S/MIME certificate size and data are both copied from the source; CertSize is
            // not recomputed from CertData.
            dest_addr.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            dest_addr.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            dest_addr.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            dest_addr.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            dest_addr.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;


            // faxm_confノードの変換 /////////////////////////////////////////////

            DataObjectV727.Device.Address.Parameter.CFaxConfiguration faxc = Abbr.FaxConfiguration;

            // faxm_conf - NetworkFaxMode
            faxc.NetworkFaxMode.Model =
                source.FaxConfiguration.NetworkFaxMode.Model;

            // faxm_conf - FaxCommonMode
            DataObjectV727.Device.Address.Parameter.CFaxCommonMode comm = faxc.FaxCommonMode;
            // The fax common settings, including the communication line and the in/out side, are
            // copied field by field into the existing sub-objects of faxc.
            comm.FaxCapability =
                source.FaxConfiguration.FaxCommonMode.FaxCapability;
            DataObjectV727.Device.Address.Parameter.CCommLine line = comm.CommLine;
            line.IsAutoInfo =
                source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            line.Line =
                source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            comm.IsOverseas =
                source.FaxConfiguration.FaxCommonMode.IsOverseas;
            comm.IsEcmOFF =
                source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            comm.IsV34ModemOFF =
                source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            DataObjectV727.Device.Address.Parameter.CInOutSide side = comm.InOutSide;
            side.Enable =
                source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            side.Side =
                source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            comm.NumberOfOriginal =
                source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            comm.IsCheck =
                source.FaxConfiguration.FaxCommonMode.IsCheck;

            // faxm_conf - FaxCommonSendMode
            DataObjectV727.Device.Address.Parameter.CFaxSendMode send = faxc.FaxSendMode;
            send.IsQuickSend =
                source.FaxConfiguration.FaxSendMode.IsQuickSend;
            send.IsPasswordSend =
                source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            send.IsPollingSend =
                source.FaxConfiguration.FaxSendMode.IsPollingSend;
            send.IsFCode =
                source.FaxConfiguration.FaxSendMode.IsFCode;
            send.IdSend =
                source.FaxConfiguration.FaxSendMode.IdSend;
            DataObjectV727.Device.Address.Parameter.CTimer timer = send.Timer;
            timer.IsEnable =
                source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            DataObjectV727.Device.Address.Parameter.CTimeAccessValue access = timer.TimeAccessValue;
            // Hour and minute are copied as they are, with no range check here.
            access.Hour =
                source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            access.Minute=
                source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            send.TxSUB =
                source.FaxConfiguration.FaxSendMode.TxSUB;
            send.TxPWD =
                source.FaxConfiguration.FaxSendMode.TxPWD;

            // IFax
            DataObjectV727.Device.Address.Parameter.CCapability capa = faxc.IfaxMode.Capability;
            capa.IfaxCapability =
                source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            DataObjectV727.Device.Address.Parameter.CResolutionCapability resc = capa.ResolutionCapability;
            // The source holds these resolution flags as strings, while the V727 object holds
            // booleans, so each goes through ChengeBoolean. An empty string gives false, and True
            // or False text gives the matching value.
            resc.IsResol200_100 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            resc.IsResol200_200 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            resc.IsResol300_300 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            resc.IsResol400_400 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            resc.IsResol600_600 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            DataObjectV727.Device.Address.Parameter.CPaperCapability capp = capa.PaperCapability;
            // Paper width and compression flags are assigned directly, without ChengeBoolean,
            // unlike the resolution flags above.
            capp.IsFaxOriginalWidth1 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            capp.IsFaxOriginalWidth2 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            capp.IsFaxOriginalWidth3 =
                source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            DataObjectV727.Device.Address.Parameter.CCompression comp = capa.Compression;
            comp.IsMh =
                source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            comp.IsMr =
                source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            comp.IsMmr =
                source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            comp.IsJbig =
                source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // 編集フラグ
            Abbr.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // 出力
            return dest;
        }

        /// <summary>
        /// 文字列の値をboolean型の値に変換する
        /// </summary>
        /// <param name="strParam">変換する文字列</param>
        /// <returns>変換したboolean型の値</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string is treated as false here, because Convert.ToBoolean throws
            // FormatException on it.
            if (strParam == "")
            {
                return false;
            }

            // Accepts True or False in any letter case, with white space around it allowed, and
            // returns false for null. Any other text, such as 1 or yes, throws FormatException,
            // which then escapes ConvertItem.
            return System.Convert.ToBoolean(strParam);
        }


        /// <summary>
        /// 一括変換 (CAbbrCollection)
        /// </summary>
        /// <param name="sourceList">変換前オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV727.Device.Address.CAbbrCollection Convert(
            DataObjectV51.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, every source entry is converted, whatever its send mode,
            // and by reflection rather than field by field. The order and count match the source.
            DataObjectV727.Device.Address.CAbbrCollection data =
                new DataObjectV727.Device.Address.CAbbrCollection();

            foreach (DataObjectV51.Device.Address.CAbbr sourceElement in sourceList)
            {
                // Calls the single-item Convert overload below.
                data.Add(
                    DataConvertV727.UnityToUnity.V51toV727.Address.CAbbr.Convert(sourceElement));
            }

            return data;
        }

        /// <summary>
        /// 一括変換 (CAbbr)
        /// </summary>
        /// <param name="source">変換前オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV727.Device.Address.CAbbr Convert(
            DataObjectV51.Device.Address.CAbbr source)
        {
            DataObjectV727.Device.Address.CAbbr dest = new DataObjectV727.Device.Address.CAbbr();
            // Defaults are set first, so any destination member that Transfer does not fill keeps
            // its default.
            dest.SetDefault(true);
            object wkDest = dest;
            // Transfer takes its destination as a ref object, so dest is passed through wkDest.
            // PropToField copies from the source's properties to the destination's fields.
            CTransferByReflection.Transfer(source, ref wkDest, CTransferByReflection.CopyMethod.PropToField);
            // Set after the reflection copy, so the mapped flag is the value that is kept even if
            // Transfer also wrote this member.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion
    }
}
