/*
 * Converts address-book abbreviated destination entries from the V345 model to the V716 model by
 * two routes. CreateCollection and MoveCollection filter entries through IsEnableSendMode,
 * dropping those whose send mode is Fax, SipFax or NotRegistered, and copy fields one by one
 * through ConvertItem. CreateCollection appends new objects, while MoveCollection writes into
 * slots that already exist in a destination list. The Convert overloads take every entry without
 * filtering and fill a defaulted object by reflection. Every route ends by mapping EditFlag
 * through Common.CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V345toV716.Address
{
    /// <summary>
    /// アドレス帳短縮宛先情報 変換
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// アドレス帳短縮宛先情報 変換（リスト移行：バックアップ専用）
        /// 【書式変更】宛先チェック変換処理の追加
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DataObjectV716.Device.Address.CAbbrCollection
            CreateCollection(DataObjectV345.Device.Address.CAbbrCollection sourceList)
        {
            // The result starts empty, so an empty source list yields an empty collection, and
            // filtered-out entries leave no gap; later entries simply move up.
            DataObjectV716.Device.Address.CAbbrCollection destList = new DataObjectV716.Device.Address.CAbbrCollection();

            foreach (DataObjectV345.Device.Address.CAbbr source in sourceList)
            {
                // Passing null makes ConvertItem allocate a fresh V716 entry for each source
                // entry, which is then appended.
                DataObjectV716.Device.Address.CAbbr dest = null;

                //機能編集対象外の場合は、登録変換を対象外とする
                if (IsEnableSendMode(source))
                {
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return destList;
        }

        /// <summary>
        /// アドレス帳短縮宛先情報 変換（リスト移行：バックアップ専用）
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        public static int MoveCollection(DataObjectV345.Device.Address.CAbbrCollection sourceList
                                       , ref DataObjectV716.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Counts destination slots found so far; it is also the next write position in
            // intArrayNoEntity.
            int intNoEntityCount = 0;
            // Holds, in ascending order, the destination indices that may be overwritten. It stays
            // null until the first qualifying slot is found.
            int[] intArrayNoEntity = null;  // 最新機器側の無登録のインデックス
            // Counts slots already filled from the source; this is both the read position in
            // intArrayNoEntity and the return value.
            int intNullDataCount = 0;
            int intCount = 0;
            // destList is taken by ref but never reassigned, so the caller's collection object is
            // kept and only the entries inside it are changed.
            DataObjectV716.Device.Address.CAbbrCollection clDestCollection = destList;
            // Returns zero when the start index is past the last slot, so there is no slot to
            // consider for placement.
            if (intStartIndex >= clDestCollection.Count) return intCount;

            // Only slots from intStartIndex to the end are considered; slots before it are never
            // touched.
            for (int intIndex = intStartIndex; intIndex <= (clDestCollection.Count - 1); intIndex++)
            {
                CEnumDefine.EEditFlag eEditFlag = clDestCollection[intIndex].EditFlag;

                // A slot qualifies when its EditFlag is Registered or Deleted; entries with any
                // other flag are kept as they are.
                if (eEditFlag == CEnumDefine.EEditFlag.Registered
                    || eEditFlag == CEnumDefine.EEditFlag.Deleted)
                //無登録情報の場合
                {
                    // The index array grows by one element per hit: the old array is copied into a
                    // new one that is one longer, then the new index goes in the last place.
                    // Example: with start 0 and qualifying slots 2 and 5, the array becomes [2],
                    // then [2] is copied into a length-2 array, giving [2, 5].
                    int[] intNewArrayNoEntity = intArrayNoEntity;

                    intArrayNoEntity = new int[intNoEntityCount + 1];
                    if (intNewArrayNoEntity != null)
                    {
                        // Because the old array always has exactly intNoEntityCount elements,
                        // Math.Min here always yields that length.
                        Array.Copy(intNewArrayNoEntity, intArrayNoEntity
                            , Math.Min(intNoEntityCount + 1, intNewArrayNoEntity.Length));
                    }
                    intArrayNoEntity[intNoEntityCount] = intIndex;

                    intNoEntityCount++;
                }
            }

            // With no qualifying slot the source is not read at all and the method returns 0.
            if (intNoEntityCount > 0)
            {
                // Source entries are used in list order, and each one fills at most one slot.
                foreach (DataObjectV345.Device.Address.CAbbr source in sourceList)
                {
                    // Stops once every collected slot has been filled; any remaining source
                    // entries are dropped.
                    if (intNullDataCount >= intNoEntityCount) break;
                    DataObjectV345.Device.Common.CEnumDefine.EEditFlag eEditFlag = source.EditFlag;

                    // Only source entries flagged Registered or Deleted are placed; entries with
                    // any other flag are skipped and use no slot.
                    if (eEditFlag == DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                            || eEditFlag == DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                            || eEditFlag == DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered)
                    {
                        // An entry whose send mode is excluded also uses no slot. Example: slots
                        // [2, 5] and source entries A (Registered, email), B (Registered, Fax), C
                        // (Deleted, SMB) give A in slot 2, B skipped, C in slot 5, and a return
                        // value of 2.
                        if (IsEnableSendMode(source))
                        {
                            // The existing object in the slot is passed in, so ConvertItem updates
                            // it in place rather than replacing the list element.
                            DataObjectV716.Device.Address.CAbbr output = clDestCollection[intArrayNoEntity[intNullDataCount]];
                            // 機能の編集対象外の場合は、上記のコンバートを対象外とする
                            ConvertItem(source, ref output);
                            intNullDataCount++;
                        }
                    }
                }
            }
            // Returns how many slots were written, which is never more than the number of
            // qualifying slots found.
            return intNullDataCount;
        }
        /// <summary>
        /// [d1] IS型送信先のみかFAX型送信先のみかの判断により、
        /// FAXタイプもしくはIPアドレスFAXタイプの場合は対象外のためコンバートを行わない
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        private static bool IsEnableSendMode(DataObjectV345.Device.Address.CAbbr source)
        {
            // The send mode comes from the source entry itself; any mode other than the three
            // below makes the entry eligible.
            DataObjectV345.Device.Common.CEnumDefine.SendModeType eSendModeType = source.WhatIsMySendMode();
            if (eSendModeType == DataObjectV345.Device.Common.CEnumDefine.SendModeType.Fax
                || eSendModeType == DataObjectV345.Device.Common.CEnumDefine.SendModeType.NotRegistered
                || eSendModeType == DataObjectV345.Device.Common.CEnumDefine.SendModeType.SipFax)
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// アドレス帳短縮宛先情報 変換（項目移行：利用者専用）
        /// 利用者向け簡易登録 変更に伴う抜粋作業
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DataObjectV716.Device.Address.CAbbr ConvertItem(DataObjectV345.Device.Address.CAbbr source
                                                     , ref DataObjectV716.Device.Address.CAbbr dest)
        {
            // A new entry is made only when the caller passes null. A non-null entry, as in
            // MoveCollection, is overwritten field by field and keeps any member not assigned
            // below.
            if (dest == null)
                dest = new DataObjectV716.Device.Address.CAbbr();

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is always replaced by a new object: the use mode is fixed to "Level"
            // and the group number to "0", and only the permitted level comes from the source.
            dest.ReferLicence = new DataObjectV716.Device.Address.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            // From here on the nested SendConfiguration and FaxConfiguration objects are
            // dereferenced without checks, so they must already be non-null on both source and
            // dest, including on a newly made dest.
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

            // Fax and SIP fax numbers are still copied here, although the list routes above
            // exclude entries whose send mode is Fax or SipFax.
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
            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            // These resolution flags are strings in the source and become booleans through
            // ChengeBoolean, so an empty value maps to false.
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
            // EditFlag is set last through the shared mapping, so the V716 flag is always derived
            // from the source flag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        /// <summary>
        /// string型True Falseの文字列をboolに変換
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        private static Boolean ChengeBoolean(string strParam)
        {
            // An empty string gives false. Any other value goes to Convert.ToBoolean, which
            // returns false for null, accepts "True" or "False" in any letter case with
            // surrounding white space, and throws FormatException for any other text.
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
        /// アドレス帳短縮宛先情報 変換（リスト移行、項目移行共用）
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DataObjectV716.Device.Address.CAbbrCollection
            Convert(DataObjectV345.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, every source entry is converted, whatever its send mode or
            // edit flag, and the order is kept.
            DataObjectV716.Device.Address.CAbbrCollection destList = new DataObjectV716.Device.Address.CAbbrCollection();

            foreach (DataObjectV345.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }
        /// <summary>
        /// アドレス帳短縮宛先情報 変換（リスト移行、項目移行共用）
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV716.Device.Address.CAbbr
            Convert(DataObjectV345.Device.Address.CAbbr source)
        {
            DataObjectV716.Device.Address.CAbbr dest
                = new DataObjectV716.Device.Address.CAbbr();
            // Defaults are applied first, so any member that the transfer below does not set keeps
            // its default value.
            dest.SetDefault(true);
            object objDest = dest;
            // The transfer receives a reference to the same object through objDest. dest keeps
            // pointing at the object made here, so a different object assigned to objDest would
            // reach neither dest nor the return value.
            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.PropToField);
            // Set after the transfer, so the mapped flag replaces any EditFlag value the transfer
            // wrote.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
