/*
 * Converts V54 address-book entries (CAbbr) into V719 entries, in three ways. CreateCollection
 * builds a new list of only those entries whose send mode passes IsEnableSendMode, converting each
 * with ConvertItem. MoveCollection writes eligible source entries into existing destination
 * entries marked Appended or Modified, in place, and returns how many it filled. The Convert pair
 * converts every entry with no filter by default-initialising a new object and copying through
 * CTransferByReflection. Every path maps EditFlag with CCommon.GetEditFlag rather than copying it.
 */
#define TRACE

using System;

using DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;
using DataObjectSource = DRADEVIO.bt.psa.v4.DataObjectV54;
using DataObjectDest = DRADEVIO.bt.psa.v4.DataObjectV719;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V54toV719.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V54toV719.Address
{
    /// <summary>
    /// CAbbr の概要の説明です
    /// </summary>
    public class CAbbr
    {

        /// <summary>
        /// Source order is kept and each entry is converted into a fresh object. For example, three
        /// source entries whose send modes are Email, None and some other mode produce a one-item
        /// list holding the third entry. A null sourceList throws when the foreach begins.
        /// </summary>
        public static DataObjectDest.Device.Address.CAbbrCollection CreateCollection(
            DataObjectSource.Device.Address.CAbbrCollection sourceList)
        {

            DataObjectDest.Device.Address.CAbbrCollection destList =
                new DataObjectDest.Device.Address.CAbbrCollection();

            foreach (DataObjectSource.Device.Address.CAbbr source in sourceList)
            {
                // Reset to null on each pass, so ConvertItem allocates a new object for every kept
                // entry instead of overwriting the one added before.
                DataObjectDest.Device.Address.CAbbr dest = null;
                if (IsEnableSendMode(source))
                {
                    //宛先の個別項目のコンバート
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return destList;
        }

        /// <summary>
        /// Reuses destination slots, starting at intStartIndex, whose EditFlag is Appended or
        /// Modified, and fills them in order with source entries that are Registered, Appended or
        /// Modified and pass IsEnableSendMode. Trace: destList has 5 items, intStartIndex is 1, and
        /// items 1 and 3 are Modified, so arrEditIndex is [1,3]. Eligible source entries A, B and C
        /// then give A into destList[1], B into destList[3], and C is never converted. The method
        /// returns 2. The list is never resized.
        /// </summary>
        public static int MoveCollection(
            DataObjectSource.Device.Address.CAbbrCollection sourceList,
            ref DataObjectDest.Device.Address.CAbbrCollection destList,
            int intStartIndex)
        {

            // コンバート元が NEW|MOD の場合はコンバート先のアイテムを再利用する
            int[] arrEditIndex = null;
            // intEditCount is the number of reusable slots found. intSendOffset is both the next
            // slot to fill and the method's result.
            int intEditCount = 0;
            int intSendOffset = 0;
            // The scan runs whenever intStartIndex is a valid index, including the last one.
            if (intStartIndex <= destList.Count - 1)
            {
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    if ((destList[i].EditFlag == DataObjectDest.Device.Common.CEnumDefine.EEditFlag.Appended) ||
                        (destList[i].EditFlag == DataObjectDest.Device.Common.CEnumDefine.EEditFlag.Modified))
                    {
                        // 配列を拡張して NEW|MOD の配列の index を保存
                        int[] backup = arrEditIndex;
                        // The index array grows by exactly one per match: a new array one element
                        // longer is allocated and the earlier indexes are copied into it.
                        // arrEditIndex therefore always holds intEditCount slot indexes in
                        // ascending order.
                        arrEditIndex = new int[intEditCount + 1];
                        if (backup != null)
                        {
                            System.Array.Copy(backup, arrEditIndex, Math.Min((intEditCount + 1), backup.Length));
                        }
                        arrEditIndex[intEditCount] = i;
                        intEditCount++;
                    }
                }

                // With no Appended or Modified slot at or after intStartIndex, no source entry is
                // read and the method returns 0.
                if (intEditCount > 0)
                {
                    DataObjectDest.Device.Address.CAbbrCollection ret;

                    foreach (DataObjectSource.Device.Address.CAbbr source in sourceList)
                    {
                        // A source entry with any other edit flag is skipped and uses no slot, as
                        // is one whose send mode fails IsEnableSendMode.
                        if ((source.EditFlag == DataObjectSource.Device.Common.CEnumDefine.EEditFlag.Registered) ||
                            (source.EditFlag == DataObjectSource.Device.Common.CEnumDefine.EEditFlag.Appended) ||
                            (source.EditFlag == DataObjectSource.Device.Common.CEnumDefine.EEditFlag.Modified))
                        {
                            if (IsEnableSendMode(source))
                            {
                                //宛先の個別項目のコンバート
                                ret = destList;
                                // Once every saved slot is filled, the remaining eligible source
                                // entries are not converted.
                                if (intSendOffset >= intEditCount)
                                {
                                    break;
                                }
                                // Passing the existing list element by ref makes ConvertItem
                                // overwrite that object's fields in place. It does not allocate a
                                // replacement.
                                DataObjectDest.Device.Address.CAbbr dest = ret[arrEditIndex[intSendOffset]];
                                ConvertItem(source, ref dest);
                                intSendOffset++;
                            }
                        }
                    }
                }
            }

            // The result is between 0 and intEditCount. It is 0 whenever intStartIndex is beyond
            // the last index.
            return intSendOffset;
        }

        /// <summary>
        /// Returns false for the None, Email and WebDav send modes and true for every other mode.
        /// Only CreateCollection and MoveCollection apply this filter; Convert does not.
        /// </summary>
        private static bool IsEnableSendMode(DataObjectSource.Device.Address.CAbbr source)
        {
            DataObjectSource.Device.Common.CEnumDefine.SendModeType ret = source.WhatIsMySendMode();
            switch (ret)
            {
                case DataObjectSource.Device.Common.CEnumDefine.SendModeType.None:
                case DataObjectSource.Device.Common.CEnumDefine.SendModeType.Email:
                case DataObjectSource.Device.Common.CEnumDefine.SendModeType.WebDav:
                    return false;

                default:
                    return true;
            }
        }

        /// <summary>
        /// Allocates dest only when the caller passes null, and otherwise fills the given object.
        /// The same object is both stored through the ref and returned. Only ReferLicence is
        /// replaced with a new instance. Every other nested part is written into the object dest
        /// already holds, so a missing nested object on either side raises NullReferenceException
        /// partway through the copy.
        /// </summary>
        public static DataObjectDest.Device.Address.CAbbr ConvertItem(
            DataObjectSource.Device.Address.CAbbr source,
            ref DataObjectDest.Device.Address.CAbbr dest)
        {

            if (dest == null)
            {
                dest = new DataObjectDest.Device.Address.CAbbr();
            }

            DataObjectDest.Device.Address.CAbbr _dest = dest;

            // 個別コンバート
            // ■ 個別コンバート開始 ■

            //一括
            _dest.AbbrNo = source.AbbrNo;
            _dest.Name = source.Name;
            _dest.SearchKey = source.SearchKey;
            _dest.IsWellUse = source.IsWellUse;
            _dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // UseReferLicence is always set to "Level", and only the level itself comes from the
            // source. The source's ReferLicence must therefore be non-null.
            _dest.ReferLicence = new DataObjectDest.Device.Address.Parameter.CReferLicence();
            _dest.ReferLicence.UseReferLicence = "Level";
            _dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            _dest.ReferLicence.ReferGroupNo = "0"; // 旧機種では変更できないため、固定値を設定する

            // Each nested destination part is fetched once into a local and then filled field by
            // field from the matching source path.
            DataObjectDest.Device.Address.Parameter.CSendConfiguration destSend = _dest.SendConfiguration;
            destSend.SendGroup = source.SendConfiguration.SendGroup;
            DataObjectDest.Device.Address.Parameter.CNotificationMode destNoti = destSend.NotificationMode;
            destNoti.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destNoti.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            DataObjectDest.Device.Address.Parameter.CEmailInfo destMailInfo = destSend.EmailInfo;
            destMailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destMailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            destSend.TargetAddressType = source.SendConfiguration.TargetAddressType;
            DataObjectDest.Device.Address.Parameter.CAddressInfo destAdd = destSend.AddressInfo;
            destAdd.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            destAdd.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            DataObjectDest.Device.Address.Parameter.CFtpServerMode destFtpMode = destAdd.FtpServerMode;
            destFtpMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destFtpMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destFtpMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destFtpMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destFtpMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destFtpMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destFtpMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destFtpMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            DataObjectDest.Device.Address.Parameter.CSmbMode destSmbMode = destAdd.SmbMode;
            destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            DataObjectDest.Device.Address.Parameter.CBoxMode destBoxMode = destAdd.BoxMode;
            destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            destAdd.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            destAdd.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            destAdd.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            DataObjectDest.Device.Address.Parameter.CIPAddressFaxMode destIFaxMode = destAdd.IPAddressFaxMode;
            destIFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destIFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            DataObjectDest.Device.Address.Parameter.CWebDavMode destWebMode = destAdd.WebDavMode;
            destWebMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destWebMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destWebMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destWebMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destWebMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destWebMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destWebMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            destAdd.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            destAdd.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            destAdd.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            destAdd.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destAdd.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destAdd.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            destAdd.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            //FaxConfiguration
            DataObjectDest.Device.Address.Parameter.CFaxConfiguration destFax = _dest.FaxConfiguration;
            destFax.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            DataObjectDest.Device.Address.Parameter.CFaxCommonMode destCom = destFax.FaxCommonMode;
            destCom.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            DataObjectDest.Device.Address.Parameter.CCommLine destLine = destCom.CommLine;
            destLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            destLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            destCom.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            destCom.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            destCom.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            DataObjectDest.Device.Address.Parameter.CInOutSide destIo = destCom.InOutSide;
            destIo.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destIo.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            destCom.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            destCom.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            DataObjectDest.Device.Address.Parameter.CFaxSendMode destSendMode = destFax.FaxSendMode;
            destSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            destSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            destSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            destSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            destSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            DataObjectDest.Device.Address.Parameter.CTimer destTimer = destSendMode.Timer;
            destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            DataObjectDest.Device.Address.Parameter.CTimeAccessValue destTime = destTimer.TimeAccessValue;
            destTime.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            destTime.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            destSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            destSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            DataObjectDest.Device.Address.Parameter.CCapability destCap = destFax.IfaxMode.Capability;

            destCap.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            DataObjectDest.Device.Address.Parameter.CResolutionCapability destRes = destCap.ResolutionCapability;
            // The five resolution flags arrive as strings and pass through ChengeBoolean, so a
            // value it cannot parse throws and stops the conversion of this entry.
            destRes.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destRes.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destRes.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destRes.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destRes.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            DataObjectDest.Device.Address.Parameter.CPaperCapability destPaper = destCap.PaperCapability;
            destPaper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destPaper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destPaper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            DataObjectDest.Device.Address.Parameter.CCompression destCom2 = destCap.Compression;
            destCom2.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destCom2.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destCom2.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destCom2.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            // ■ 個別コンバート終了 ■

            _dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return (dest);
        }

        /// <summary>
        /// An empty string maps to false. Any other value goes to System.Convert.ToBoolean, which
        /// accepts "True" or "false" in any letter case, returns false for null, and throws
        /// FormatException for text such as "1" or "yes".
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {

            if (strParam == "")
            {
                //値がセットされていない場合は false を返す。
                return false;
            }
            return System.Convert.ToBoolean(strParam);

        }
        /// <summary>
        /// 宛先一覧              Convert
        /// </summary>
        /// <param name="sourceList">CAbbr</param>
        public static DataObjectDest.Device.Address.CAbbrCollection Convert(
            DataObjectSource.Device.Address.CAbbrCollection sourceList)
        {
            // Converts every source entry, with no send-mode filter unlike CreateCollection, each
            // into a new object. A null sourceList throws when the foreach begins.
            DataObjectDest.Device.Address.CAbbrCollection destList =
                new DataObjectDest.Device.Address.CAbbrCollection();
            foreach (DataObjectSource.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// 宛先一覧              Convert
        /// </summary>
        /// <param name="source">CAbbr</param>
        public static DataObjectDest.Device.Address.CAbbr Convert(
            DataObjectSource.Device.Address.CAbbr source)
        {
            DataObjectDest.Device.Address.CAbbr dest =
                new DataObjectDest.Device.Address.CAbbr();
            // Defaults are applied before the reflection copy, so any member the copy leaves
            // untouched keeps its default value.
            dest.SetDefault(true);

            object destobj = dest;


            // destobj refers to the same object as dest, so values Transfer writes through it show
            // up in the returned dest.
            CTransferByReflection.Transfer(source, ref destobj, CTransferByReflection.CopyMethod.PropToField);
            // Assigned after the reflection copy so the translated flag replaces whatever the copy
            // put into EditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;


        }
    }
}
