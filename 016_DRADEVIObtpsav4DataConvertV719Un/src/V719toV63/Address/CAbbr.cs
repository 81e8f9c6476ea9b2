/*
 * Converts V719 abbreviated-address entries to V63. CreateCollection and MoveCollection filter on
 * send mode through IsEnableSendMode and copy each entry field by field with ConvertItem. The
 * Convert overloads take every entry and copy it by reflection onto an object set to its defaults.
 * MoveCollection does not add entries: it overwrites existing destination entries flagged Appended
 * or Modified. Every route maps the edit flag with CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV63.Address
{
    /// <summary>
    ///     変換用クラス
    /// </summary>
    /// <remarks></remarks>
    public class CAbbr
    {
        /// <summary>
        /// Returns a new collection holding a converted copy of each source entry whose send mode
        /// passes IsEnableSendMode. Rejected entries are dropped, so the result can be shorter than
        /// the source, and an empty source gives an empty collection. Since foreach runs on
        /// sourceList directly, a null list throws.
        /// </summary>
        public static DataObjectV63.Device.Address.CAbbrCollection CreateCollection(DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            var destList = new DataObjectV63.Device.Address.CAbbrCollection();

            foreach (DataObjectV719.Device.Address.CAbbr source in sourceList)
            {
                // Reset to null on each pass so that ConvertItem allocates a separate V63 object
                // for every added entry.
                DataObjectV63.Device.Address.CAbbr dest = null;
                if (IsEnableSendMode(source))
                {
                    destList.Add(ConvertItem(source, ref dest));
                }
            }
            return destList;
        }

        /// <summary>
        /// Overwrites destination entries from intStartIndex onward whose edit flag is Appended or
        /// Modified, filling them in order with qualifying source entries, and returns how many
        /// were written. The entries are updated in place; the collection object behind destList is
        /// never replaced.
        /// </summary>
        public static int MoveCollection(DataObjectV719.Device.Address.CAbbrCollection sourceList, ref DataObjectV63.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // updFlagCount holds the destination indices found, grown by one for each hit.
            // updFlagCnt is its length, and cnt counts the slots already written.
            int[] updFlagCount = null;
            int updFlagCnt = 0;
            int cnt = 0;
            int i;
            DataObjectV63.Device.Address.CAbbrCollection desList = destList;
            // With intStartIndex past the last index nothing is scanned and 0 is returned;
            // e.g. Count 5 and start 5 skip the block.
            if (intStartIndex <= desList.Count - 1)
            {
                // 変更フラグがONの数を取得
                for (i = intStartIndex; i <= desList.Count - 1; i++)
                {
                    // Only Appended and Modified entries become targets; entries with any other
                    // flag are left as they are.
                    switch (desList[i].EditFlag)
                    {
                        case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // For example, a start of 0 with flags set at indices 2 and 5 gives
                            // updFlagCount {2, 5} and updFlagCnt 2.
                            Array.Resize(ref updFlagCount, updFlagCnt + 1);
                            updFlagCount[updFlagCnt] = i;
                            updFlagCnt = updFlagCnt + 1;
                            break;
                    }
                }

                // With no target slot, the source is not scanned at all and 0 is returned.
                if (updFlagCnt > 0)
                {
                    foreach (DataObjectV719.Device.Address.CAbbr source in sourceList)
                    {
                        switch (source.EditFlag)
                        {
                            // Only source entries in the Registered or Deleted state are
                            // candidates. They must also pass the send-mode check.
                            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // Once every slot is filled, further candidates are skipped, but
                                // the loop still runs to the end of the source.
                                if (IsEnableSendMode(source) && cnt < updFlagCnt)
                                {
                                    // Source entries are matched to collected slots in order; e.g.
                                    // slots at 2 and 5 take the first and second qualifying source
                                    // entries. Qualifying entries beyond the slots are not written.
                                    DataObjectV63.Device.Address.CAbbr desAbbr = desList[updFlagCount[cnt]];
                                    // ConvertItem receives a non-null object here, so it writes
                                    // into the existing list element instead of creating a new
                                    // one. Its ReferLicence is still replaced with a freshly built
                                    // object.
                                    ConvertItem(source, ref desAbbr);
                                    cnt = cnt + 1;
                                }
                                break;
                        }
                    }
                }
            }
            // The result lies between 0 and the number of Appended or Modified slots found.
            return cnt;
        }

        /// <summary>
        /// Returns false only when the entry reports the NotRegistered send mode; every other mode
        /// counts as sendable.
        /// </summary>
        static bool IsEnableSendMode(DataObjectV719.Device.Address.CAbbr source)
        {
            CEnumDefine.SendModeType sendType = source.WhatIsMySendMode();
            return !(sendType == CEnumDefine.SendModeType.NotRegistered || sendType == CEnumDefine.SendModeType.NotRegistered || sendType == CEnumDefine.SendModeType.NotRegistered);
        }

        /// <summary>
        /// Fills dest when one is passed in and allocates a new V63 entry when it is null. In both
        /// cases it returns the same object that dest now refers to. Nested objects on both sides
        /// are dereferenced without null checks, so they must already exist.
        /// </summary>
        public static DataObjectV63.Device.Address.CAbbr ConvertItem(DataObjectV719.Device.Address.CAbbr source, ref DataObjectV63.Device.Address.CAbbr dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV63.Device.Address.CAbbr();
            }

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is rebuilt rather than copied. UseReferLicence is fixed to "Level" and
            // ReferGroupNo to "0"; only ReferPossibleLevel comes from the source.
            dest.ReferLicence = new DataObjectV63.Device.Address.Parameter.CReferLicence
            {
                UseReferLicence = "Level",
                ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel,
                ReferGroupNo = "0"
            };

            // The send settings are copied value for value for each destination kind: email, FTP,
            // SMB, box, fax, internet fax, SIP fax, IP fax and WebDAV. Stored user names and
            // passwords are included.
            dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            dest.SendConfiguration.NotificationMode.IsNotification =
                source.SendConfiguration.NotificationMode.IsNotification;
            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo =
                source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            dest.SendConfiguration.EmailInfo.SubjectNo =
                source.SendConfiguration.EmailInfo.SubjectNo;
            dest.SendConfiguration.EmailInfo.ContentsNo =
                source.SendConfiguration.EmailInfo.ContentsNo;
            dest.SendConfiguration.TargetAddressType =
                source.SendConfiguration.TargetAddressType;
            dest.SendConfiguration.AddressInfo.SendMode =
                source.SendConfiguration.AddressInfo.SendMode;
            dest.SendConfiguration.AddressInfo.EmailMode.ToInfo =
                source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            dest.SendConfiguration.AddressInfo.FtpServerMode.User =
                source.SendConfiguration.AddressInfo.FtpServerMode.User;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Password =
                source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Folder =
                source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Address =
                source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo =
                source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy =
                source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous =
                source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive =
                source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            dest.SendConfiguration.AddressInfo.SmbMode.Host =
                source.SendConfiguration.AddressInfo.SmbMode.Host;
            dest.SendConfiguration.AddressInfo.SmbMode.User =
                source.SendConfiguration.AddressInfo.SmbMode.User;
            dest.SendConfiguration.AddressInfo.SmbMode.Password =
                source.SendConfiguration.AddressInfo.SmbMode.Password;
            dest.SendConfiguration.AddressInfo.SmbMode.Folder =
                source.SendConfiguration.AddressInfo.SmbMode.Folder;
            dest.SendConfiguration.AddressInfo.BoxMode.Name =
                source.SendConfiguration.AddressInfo.BoxMode.Name;
            dest.SendConfiguration.AddressInfo.BoxMode.BoxID =
                source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber =
                source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo =
                source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber =
                source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host =
                source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo =
                source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            dest.SendConfiguration.AddressInfo.WebDavMode.Address =
                source.SendConfiguration.AddressInfo.WebDavMode.Address;
            dest.SendConfiguration.AddressInfo.WebDavMode.Folder =
                source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy =
                source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl =
                source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            dest.SendConfiguration.AddressInfo.WebDavMode.Password =
                source.SendConfiguration.AddressInfo.WebDavMode.Password;
            dest.SendConfiguration.AddressInfo.WebDavMode.PortNo =
                source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            dest.SendConfiguration.AddressInfo.WebDavMode.User =
                source.SendConfiguration.AddressInfo.WebDavMode.User;
            dest.SendConfiguration.AddressInfo.AbbrNo =
                source.SendConfiguration.AddressInfo.AbbrNo;
            dest.SendConfiguration.AddressInfo.GroupAbbrNo =
                source.SendConfiguration.AddressInfo.GroupAbbrNo;
            // The S/MIME certificate fields and the raw S/MIME data are carried over unchanged.
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo =
                source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType =
                source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize =
                source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertData =
                source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            // The fax settings (line, modem, originals, send options and timer) are copied
            // directly between the matching nested objects.
            dest.FaxConfiguration.NetworkFaxMode.Model =
                source.FaxConfiguration.NetworkFaxMode.Model;
            dest.FaxConfiguration.FaxCommonMode.FaxCapability =
                source.FaxConfiguration.FaxCommonMode.FaxCapability;
            dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo =
                source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            dest.FaxConfiguration.FaxCommonMode.CommLine.Line =
                source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            dest.FaxConfiguration.FaxCommonMode.IsOverseas =
                source.FaxConfiguration.FaxCommonMode.IsOverseas;
            dest.FaxConfiguration.FaxCommonMode.IsEcmOFF =
                source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF =
                source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable =
                source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            dest.FaxConfiguration.FaxCommonMode.InOutSide.Side =
                source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal =
                source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            dest.FaxConfiguration.FaxCommonMode.IsCheck =
                source.FaxConfiguration.FaxCommonMode.IsCheck;
            dest.FaxConfiguration.FaxSendMode.IsQuickSend =
                source.FaxConfiguration.FaxSendMode.IsQuickSend;
            dest.FaxConfiguration.FaxSendMode.IsPasswordSend =
                source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            dest.FaxConfiguration.FaxSendMode.IsPollingSend =
                source.FaxConfiguration.FaxSendMode.IsPollingSend;
            dest.FaxConfiguration.FaxSendMode.IsFCode =
                source.FaxConfiguration.FaxSendMode.IsFCode;
            dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            dest.FaxConfiguration.FaxSendMode.Timer.IsEnable =
                source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour =
                source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute =
                source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability =
                source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            // The source keeps the resolution capabilities as strings, while the destination uses
            // booleans. They are converted through ChengeBoolean, so an empty string becomes
            // false.
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 =
                ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            // Paper-width and compression capabilities are already booleans on both sides and are
            // copied without conversion.
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The edit flag is mapped between the two enum sets rather than assigned directly.
            dest.EditFlag = UnityToUnity.V719toV63.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// An empty string gives false. Any other value goes to Convert.ToBoolean, which returns
        /// false for null and accepts "true" or "false" in any case with surrounding whitespace.
        /// Other text such as "1" throws a FormatException.
        /// </summary>
        static bool ChengeBoolean(string strParam)
        {
            if (strParam == "")
            {
                return (false);
            }
            else
            {
                return (System.Convert.ToBoolean(strParam));
            }
        }

        /// <summary>
        /// Unlike CreateCollection, this applies no send-mode filter. Every entry is converted in
        /// order, so the output has as many entries as the input.
        /// </summary>
        public static DataObjectV63.Device.Address.CAbbrCollection Convert(DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            var destList = new DataObjectV63.Device.Address.CAbbrCollection();
            foreach (DataObjectV719.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// Starts from a defaulted V63 entry, copies source fields onto its properties by
        /// reflection, then sets the edit flag last. Setting it last means the mapped value
        /// replaces anything the transfer wrote there.
        /// </summary>
        public static DataObjectV63.Device.Address.CAbbr Convert(DataObjectV719.Device.Address.CAbbr source)
        {
            var destAbbr = new DataObjectV63.Device.Address.CAbbr();
            destAbbr.SetDefault(true);// 取得をベースでデータ変換を行う機種はデフォルトをセット

            // Transfer takes its target as a ref object, so the entry is passed through an object
            // variable that refers to the same instance.
            object dest = destAbbr;
            CTransferByReflection.Transfer(source, ref dest, CTransferByReflection.CopyMethod.FieldToProp);
            destAbbr.EditFlag = DataConvertV719.UnityToUnity.V719toV63.Common.CCommon.GetEditFlag(source.EditFlag);

            return destAbbr;
        }
    }
}
