/*
 * Converts V322 address-book abbreviation entries into V719 entries, either as a fresh collection
 * or by overwriting chosen slots of an existing V719 collection. Both paths filter entries through
 * IsEnableSendMode, so entries whose send mode is Fax or Ifax are not carried over, and both leave
 * the field copy to ConvertItem. CreateCollection passes a null destination so ConvertItem
 * allocates one, while MoveCollection passes existing list elements so they are updated in place.
 * ConvertItem maps the edit flag last through CCommon.GetEditFlag, so a moved slot takes the
 * source entry's mapped flag.
 */
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V322toV719.Address
{
    /// <summary>
    /// CAbbr用の変換クラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// コレクション作成
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection sourceList)
        {
            // The result holds only sendable entries, in source order, and an empty source gives
            // an empty collection.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr source in sourceList)
            {
                // Reset to null on each pass so ConvertItem creates a separate object for every
                // entry instead of reusing the previous one. For example, three source entries
                // whose send modes are Fax, a non-fax mode and Ifax give a collection of one
                // entry.
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest = null;
                if (IsEnableSendMode(source) == true)
                {
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return destList;
        }

        /// <summary>
        /// コレクション移動
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Holds the destList indexes that may be overwritten. It grows by one element per
            // match through Array.Resize, and intIndex tracks its length.
            int[] arrayInt = null;
            int intIndex = 0;
            // Counts how many collected slots have been filled, and it is also the return value.
            int intCountIndex = 0;

            // Nothing is done unless at least one slot exists from intStartIndex on.
            if (intStartIndex <= destList.Count - 1)
            {
                // Only destination slots at or after intStartIndex whose V719 flag is Added or
                // Modified are eligible. Registered, Deleted and other slots are left untouched.
                for (var i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Added:
                        case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                            System.Array.Resize(ref arrayInt, (intIndex + 1));
                            arrayInt[intIndex] = i;
                            intIndex++;
                            break;
                    }
                }

                // With no eligible slot the source is never read and 0 is returned.
                if (intIndex > 0)
                {
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr item in sourceList)
                    {
                        // Source entries are matched to slots in order: the n-th qualifying source
                        // entry (flagged Registered or Modified in V322, and not Fax or Ifax)
                        // fills the n-th collected slot. For example, take five destination
                        // entries, intStartIndex 2, and flags Added, Deleted and Modified at
                        // indexes 2 to 4. The slots are then 2 and 4, three qualifying source
                        // entries fill 2 and 4, the third entry is not written, and 2 is returned.
                        switch (item.EditFlag)
                        {
                            case CEnumDefine.EEditFlag.Registered:
                            case CEnumDefine.EEditFlag.Modified:

                                if (IsEnableSendMode(item) == true && intCountIndex < intIndex)
                                {
                                    // Once every collected slot is used, further qualifying
                                    // source items are not written.
                                    DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr destOne = destList[arrayInt[intCountIndex]];
                                    // destOne is non-null, so ConvertItem writes into the existing
                                    // list element rather than replacing it. destList itself is
                                    // never reassigned; only its elements change.
                                    ConvertItem(item, ref destOne);
                                    intCountIndex++;
                                }
                                break;
                        }
                    }
                }
            }

            // The count tells the caller how many source entries were placed, and it is never
            // larger than the number of eligible slots.
            return intCountIndex;
        }

        /// <summary>
        /// 出力可能な送信モードかどうかを判定する
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr source)
        {
            // The send mode is asked of the source entry itself. Only the Fax and Ifax results
            // exclude the entry, and every other value counts as sendable.
            var sendModeType = source.WhatIsMySendMode();

            switch (sendModeType)
            {
                case CEnumDefine.SendModeType.Fax:
                    return false;

                case CEnumDefine.SendModeType.Ifax:
                    return false;
                default:
                    return true;
            }
        }

        /// <summary>
        /// V322のアドレス帳をV719のアドレス帳に変換する
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest)
        {
            // A given destination is reused, as in MoveCollection, or a new one is allocated, as
            // in CreateCollection. Either way the object is both returned and left in dest.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr();
            }

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;

            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is always replaced by a new object. Only ReferPossibleLevel comes from
            // the source, while UseReferLicence and ReferGroupNo get the same fixed strings for
            // every entry.
            dest.ReferLicence = new CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            // From here on, values are written into the SendConfiguration and FaxConfiguration
            // sub-objects that dest already holds rather than replacing them, so those must exist
            // on dest. When dest is reused, any field not listed keeps its previous value.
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
            // Fax, Ifax and SIP fax address data is copied whatever the entry's own send mode is.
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


            // Fax settings are likewise copied field by field into the FaxConfiguration object
            // held by dest.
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

            // The V322 Ifax capability flags are strings and become booleans through
            // CCommon.ChengeBoolean, so "True" or "false" in any letter case map directly. Text
            // that is not a boolean word makes that call throw, which leaves dest filled only up
            // to this point.
            dest.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = UnityToUnity.V322toV719.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = UnityToUnity.V322toV719.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = UnityToUnity.V322toV719.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = UnityToUnity.V322toV719.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = UnityToUnity.V322toV719.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = UnityToUnity.V322toV719.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            // Paper width and compression flags are already booleans on both sides and are copied
            // as they are.
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The edit flag is set last, so a slot reused by MoveCollection takes the source
            // entry's flag. For example, a V322 Registered entry turns an Added slot into
            // Registered, and a Modified entry leaves it Modified.
            dest.EditFlag = UnityToUnity.V322toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
