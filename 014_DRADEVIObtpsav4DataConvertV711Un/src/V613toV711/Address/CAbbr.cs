
/*
 * Converts V613 abbreviated-address entries into V711 ones by two routes. CreateCollection and
 * MoveCollection drop entries whose send mode is NotRegistered and copy fields one by one through
 * ConvertItem. ConvertItem fixes the refer-licence to a level setting and turns resolution strings
 * into booleans with ChengeBoolean. The two Convert overloads instead take every entry, start from
 * V711 defaults and transfer matching properties by reflection. MoveCollection writes into
 * existing dest entries rather than adding new ones, and every route maps the edit flag through
 * the V613-to-V711 CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V613toV711.Address
{
    using static DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine;

    /// <summary>
    /// アドレス帳(短縮)の設定値をコピー
    /// </summary>
    /// <remarks></remarks>
    public class CAbbr
    {
        /// <summary>
        /// アドレス帳(短縮)の設定値をコピー
        /// </summary>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbrCollection sourceList)
        {
            // Keeps only entries whose send mode is not NotRegistered, in source order, each as a
            // new V711 object.
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection();
            foreach (DataObjectV613.Device.Address.CAbbr item in sourceList)
            {
                if (IsEnableSendMode(item) == true)
                {
                    // A null ref makes ConvertItem allocate the new entry.
                    DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr refNull1 = null;
                    destList.Add(ConvertItem(item, ref refNull1));
                }
            }
            return destList;
        }

        // ''' <summary>
        // ''' アドレス帳(短縮)の設定値をコピー
        // ''' </summary>
        // ''' <remarks></remarks>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection destList, int intStartIndex)
        {

            // Number of dest slots written so far; it also indexes the next slot in intIndexes and
            // is the return value.
            int retCnt = 0;
            // Dest indices, from intStartIndex on, of entries flagged Appended or Deleted.
            // Array.Resize creates the array on the first match and grows it by one element per
            // match.
            int[] intIndexes = null;
            // Count of recorded slots, and the upper bound for retCnt.
            int j = 0;



                // Returns 0 and leaves destList untouched when intStartIndex is past the last
                // entry. For example, with 5 entries intStartIndex must be 4 or less.
                if (intStartIndex > destList.Count - 1) { return retCnt; }

                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Entries with any other flag are not slots and keep their current contents.
                    switch (destList[i].EditFlag)
                    {
                        case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            System.Array.Resize(ref intIndexes, j + 1);
                            intIndexes[j] = i; //削除対象アイテムの配列内インデックスを記録
                            j += 1; //同上カウント
                        break;
                    }
                }
                if (j > 0)
                {
                    // Source entries are visited once, in order; the n-th qualifying entry is
                    // converted into the n-th recorded slot.
                    foreach (DataObjectV613.Device.Address.CAbbr item in sourceList)
                    {
                        // This break sits directly in the foreach, so the scan ends as soon as
                        // every slot is filled. Example: dest flags Registered, Appended, Deleted,
                        // Modified from index 0 give slots [1, 2]. Source entries Registered,
                        // Deleted, Appended then fill dest[1] and dest[2], retCnt reaches 2 and
                        // the loop stops.
                        if (retCnt >= j) break;

                        // Source entries marked DEL_, or carrying any flag not listed, take no
                        // slot. Qualifying entries fill the recorded slots in source order;
                        // entries beyond the recorded slots are not written.
                        switch (item.EditFlag)
                        {
                            case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // A qualifying flag is not enough on its own. Entries whose send
                                // mode is NotRegistered are passed over without taking a slot,
                                // matching the filter in CreateCollection.
                                if (IsEnableSendMode(item) == true)
                                {
                                    { var refItem = destList[intIndexes[retCnt]]; ConvertItem(item, ref refItem); destList[intIndexes[retCnt]] = refItem; }
                                    // An indexer cannot be passed by ref, so the line above copies
                                    // the slot into a local, converts into it and stores it back.
                                    // retCnt advances only after a write.
                                    retCnt += 1;
                                }

                                break;
                            case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            break;
                        }

                    }
                }

            return retCnt;

        }


        /// <summary>
        /// Returns false only for SendModeType.NotRegistered and true for every other mode;
        /// WhatIsMySendMode decides the entry's mode.
        /// </summary>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr source)
        {
            switch (source.WhatIsMySendMode())
            {
                case SendModeType.NotRegistered:
                    return false;
                    break;
                default:
                    return true;
                break;
            }
        }

        /// <summary>
        /// 項目をコピー
        /// </summary>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr dest)
        {

            // Reuses dest when one is given, as MoveCollection does, and allocates one only for a
            // null ref; the assignments below overwrite the earlier values of the members they
            // name.
            if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr(); }

                dest.AbbrNo = source.AbbrNo;
                dest.Name = source.Name;
                dest.SearchKey = source.SearchKey;
                dest.IsWellUse = source.IsWellUse;
                dest.EnableCommunicationSetting = source.EnableCommunicationSetting;


                // ReferLicence is replaced, not updated. UseReferLicence is always "Level" and
                // ReferGroupNo is always "0", and only ReferPossibleLevel comes from the source,
                // so any group setting dest had is dropped.
                dest.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter.CReferLicence() { UseReferLicence = "Level", ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel, ReferGroupNo = "0" };

                    // The send settings are assigned member by member through dest's
                    // SendConfiguration, not by replacing that object.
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

                    // Fax settings follow the same one-member-per-line pattern; only the
                    // resolution flags below need a type change.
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
                            // The resolution flags are strings in V613 and booleans in V711.
                            // ChengeBoolean maps each one; for example "True" gives true and
                            // "false" gives false.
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

                // Set after every field, mapping the V613 flag onto the V711 enum so the entry
                // carries the source's edit state.
                dest.EditFlag = DataConvertV711.UnityToUnity.V613toV711.Common.CCommon.GetEditFlag(source.EditFlag);


            return dest;

        }

        /// <summary>
        /// Returns false for an empty string. Any other value goes to Convert.ToBoolean, which
        /// accepts "True" or "False" in any letter case and throws FormatException for other text.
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
        /// アドレス帳(短縮)のリストをコピー
        /// </summary>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbrCollection sourceList)
        {
            // Converts every entry in source order, with no send-mode filter and no fixed field
            // list, unlike CreateCollection.
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection();
            foreach (DataObjectV613.Device.Address.CAbbr item in sourceList)
            {
                // Calls the single-entry overload below.
                destList.Add(Convert(item));
            }
            return destList;
        }

        /// <summary>
        /// アドレス帳(短縮)項目をコピー
        /// </summary>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr source)
        {
            // Starts from a new entry, so nothing from an earlier object carries over.
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr();
            // Defaults are applied before the reflection transfer, so any value the transfer
            // writes takes precedence over them.
            dest.SetDefault(true);
            { object refObj = dest; CTransferByReflection.Transfer(source, ref refObj, CTransferByReflection.CopyMethod.PropToProp); }
            // Written after the transfer, so the mapped V711 flag replaces whatever the transfer
            // left in EditFlag.
            dest.EditFlag = DataConvertV711.UnityToUnity.V613toV711.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

    }
}
