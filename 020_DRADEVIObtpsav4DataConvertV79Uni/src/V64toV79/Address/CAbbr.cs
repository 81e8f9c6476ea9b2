/*
 * Converts V64 abbreviated address entries into V79 ones. It offers two paths. CreateCollection
 * and MoveCollection skip entries whose send mode is NotRegistered and copy fields one by one
 * through ConvertItem. Convert copies every entry by reflection after setting defaults.
 * MoveCollection writes over existing rows of a V79 list in place instead of appending to it.
 * Every path sets EditFlag last, through CCommon.GetEditFlag, so the mapped flag is the value that
 * remains.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V64toV79.Address
{
    using System;
    using System.Linq;
    using System.Text;
    using DataObjectV64 = DRADEVIO.bt.psa.v4.DataObjectV64;
    using DataObjectV79 = DRADEVIO.bt.psa.v4.DataObjectV79;
    using Common = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V64toV79.Common;

    public class CAbbr
    {
        /// <summary>
        /// Builds a fresh list and appends one new V79 entry per qualifying source entry, so the
        /// result can be shorter than sourceList. An empty source gives an empty list, not null.
        /// </summary>
        public static DataObjectV79.Device.Address.CAbbrCollection CreateCollection(DataObjectV64.Device.Address.CAbbrCollection sourceList)
        {
            DataObjectV79.Device.Address.CAbbrCollection destList = new DataObjectV79.Device.Address.CAbbrCollection();

            foreach (DataObjectV64.Device.Address.CAbbr source in sourceList)
            {
                DataObjectV79.Device.Address.CAbbr dest = null;
                // dest is reset to null on each pass, so ConvertItem allocates a new entry every
                // time rather than reusing the previous one.
                if (CAbbr.IsEnableSendMode(source) == true)
                {
                    destList.Add(CAbbr.ConvertItem(source, ref dest));
                }
            }
            return destList;
        }

        /// <summary>
        /// Overwrites existing destination rows instead of adding new ones, and returns how many
        /// rows were written. For example, take five rows with start index 1 where only rows 1 and
        /// 3 are Modified or Registered. The target indexes become [1, 3]. If three source rows
        /// qualify, the first two go into rows 1 and 3, the third is dropped, and the method
        /// returns 2.
        /// </summary>
        public static int MoveCollection(DataObjectV64.Device.Address.CAbbrCollection sourceList, ref DataObjectV79.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            int[] arrTargetIndexes = null;
            int intEditIndex = 0;
            int intIndex = 0;
            // Nothing is written when intStartIndex is past the last row, so such a start
            // returns 0.
            if (intStartIndex <= destList.Count - 1)
            {
                // Only rows flagged Modified or Registered may be overwritten; rows with any other
                // flag are skipped and keep their content.
                for (int intRowCount = intStartIndex; intRowCount <= destList.Count - 1; intRowCount++)
                {
                    switch (destList[intRowCount].EditFlag)
                    {
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                            // The index array grows by one slot per match. Array.Resize on a null
                            // array creates a new one, so the first match needs no separate
                            // allocation.
                            Array.Resize(ref arrTargetIndexes, intEditIndex + 1);
                            arrTargetIndexes[intEditIndex] = intRowCount;
                            intEditIndex++;
                            break;
                    }
                }

                if (intEditIndex > 0)
                {
                    // A source row must pass both the edit-flag switch and the send-mode check to
                    // use up a target row. Rows flagged anything other than Registered, Appended
                    // or Modified are ignored without using one.
                    foreach (DataObjectV64.Device.Address.CAbbr source in sourceList)
                    {
                        switch (source.EditFlag)
                        {
                            case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified:
                                if (CAbbr.IsEnableSendMode(source) == true && intIndex < intEditIndex)
                                {
                                    // Every qualifying source row takes the next collected index;
                                    // once all intEditIndex target rows are used, the remaining
                                    // source rows are dropped.
                                    DataObjectV79.Device.Address.CAbbr dest = destList[arrTargetIndexes[intIndex]];
                                    // dest already points at a list element and is not null, so
                                    // ConvertItem fills that element in place; the list itself
                                    // keeps the same object.
                                    CAbbr.ConvertItem(source, ref dest);
                                    intIndex++;
                                }
                                break;
                        }
                    }
                }
            }
            // When no destination row was eligible, no source row is read and the result is 0.
            return intIndex;
        }


        /// <summary>
        /// 101/102-01 フォーマット変更作業_プリンターアプリSPI側対応
        /// 101/102-02 対象：すべて
        ///            内容：利用できない宛先を読み込まないようにする。
        ///                  以下の宛先を読み込まない。
        ///                  ・SIP-FAX
        ///                  ・PC Outbound FAX
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        private static bool IsEnableSendMode(DataObjectV64.Device.Address.CAbbr source)
        {
            // The result is false only when the reported send mode is NotRegistered; every other
            // send mode counts as sendable.
            DataObjectV64.Device.Common.CEnumDefine.SendModeType type = source.WhatIsMySendMode();
            if ((type == DataObjectV64.Device.Common.CEnumDefine.SendModeType.NotRegistered) || (type == DataObjectV64.Device.Common.CEnumDefine.SendModeType.NotRegistered)
                 || (type == DataObjectV64.Device.Common.CEnumDefine.SendModeType.NotRegistered))
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Copies the fields explicitly into dest, allocating dest only when null, and also returns
        /// it. Only ReferLicence is allocated here, so dest must already hold its SendConfiguration
        /// and FaxConfiguration sub-objects, and their nested mode objects, or the assignments
        /// below throw NullReferenceException.
        /// </summary>
        public static DataObjectV79.Device.Address.CAbbr ConvertItem(DataObjectV64.Device.Address.CAbbr source, ref DataObjectV79.Device.Address.CAbbr dest)
        {
            // Because dest is a ref parameter, a caller that passed null gets the new instance
            // back in its own variable as well as in the return value.
            if (dest == null)
            {
                dest = new DataObjectV79.Device.Address.CAbbr();
            }

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is always replaced with a new object. Only ReferPossibleLevel comes
            // from the source; UseReferLicence is fixed to "Level" and ReferGroupNo to "0" for
            // every converted entry.
            dest.ReferLicence = new DataObjectV79.Device.Address.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";
            // From here the nested send settings are copied value by value into dest's existing
            // sub-objects, not by swapping whole sub-objects.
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
            dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;             //ADD 2013/07/04 PCC45-22-431 v4.1 IoTBox用Network FAX対応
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
            // The V64 resolution flags are strings while the V79 ones are booleans, so each goes
            // through ChengeBoolean. For example, "True" gives true and "" gives false.
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            // Set last so the mapped V79 flag is the one stored.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

        #region Copied from DataConvert V32 - UnityToUnity.V32toV40.Address.CAbbr
        /// <summary>
        /// An empty string gives false. Any other value goes to Convert.ToBoolean, which accepts
        /// "true" or "false" in any case, returns false for null, and throws FormatException for
        /// text such as "1".
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            if (strParam == "") return false;
            return System.Convert.ToBoolean(strParam);
        }
        #endregion

        /// <summary>
        /// Unlike CreateCollection, this overload applies no send-mode filter, so the result has
        /// exactly one entry per source entry, in source order.
        /// </summary>
        public static DataObjectV79.Device.Address.CAbbrCollection Convert(DataObjectV64.Device.Address.CAbbrCollection sourceList)
        {
            DataObjectV79.Device.Address.CAbbrCollection destList = new DataObjectV79.Device.Address.CAbbrCollection();

            foreach (DataObjectV64.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(CAbbr.Convert(source));
            }
            return destList;
        }

        public static DataObjectV79.Device.Address.CAbbr Convert(DataObjectV64.Device.Address.CAbbr source)
        {
            DataObjectV79.Device.Address.CAbbr dest = new DataObjectV79.Device.Address.CAbbr();

            // Defaults are applied before the reflection copy, so any member Transfer does not
            // reach keeps its default value.
            dest.SetDefault(true);

            // 最上位コレクション・クラスの場合は関数を別途準備
            object objDest = dest;
            // Transfer takes a ref object, hence the objDest variable. objDest and dest refer to
            // the same instance, so the values Transfer writes there show up in dest.
            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.PropToField);

            // ここからは個別にConvert
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
