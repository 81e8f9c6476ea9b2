// Written from the V67toV77 copy of this class in DataConvertV77 (019), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V67toV719.Address
{

    /// <summary>
    /// Static helpers that turn V67 address book entries (CAbbr) into V719 entries.
    /// CreateCollection builds a new filtered list and MoveCollection overwrites chosen slots of an
    /// existing V719 list, both through the field-by-field mapping in ConvertItem. The Convert
    /// overloads copy each entry by reflection instead.
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// アドレス帳引数の取得
        /// </summary>
        /// <param name="sourceList">ソース</param>
        /// <returns>コレクション</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbrCollection sourceList)
        {
            // Each call returns a fresh collection, and sourceList is only read.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection DestList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection();

            // Source order is kept, so the kept entries appear in dest in the order they are met.
            // Passing null for sourceList throws NullReferenceException when the loop starts.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr source in sourceList)
            {
                // Entries whose send mode is one of the box modes are dropped, so the result can
                // be shorter than sourceList. For example, 4 entries with the second in Box mode
                // give 3 dest entries.
                if ((IsEnableSendMode(source) == true))
                {
                    // Passing a null reference makes ConvertItem allocate a new V719 CAbbr for
                    // each entry, so no two dest entries share an object.
                    DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr refNull1 = null;
                    DestList.Add(ConvertItem(source, ref refNull1));
                }
            }
            // An empty sourceList, or one holding only box-mode entries, yields an empty
            // collection rather than null.
            return DestList;
        }
        /// <summary>
        /// アドレス帳コレクション格納
        /// </summary>
        /// <param name="sourceList">ソース</param>
        /// <param name="destList">デスト</param>
        /// <param name="intStartIndex">変換開始インデックス</param>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Holds the dest indices that may be overwritten, in ascending order. It stays null
            // until the first match, and Array.Resize on a null array creates one of length 1.
            int[] arr = null;
            // Number of writable dest slots found, which equals arr's length once the scan ends.
            int TargetCount = 0;
            // Number of source entries written so far. It also indexes arr for the next free slot
            // and is the return value.
            int ConvertCount = 0;
                // Runs only when at least one entry exists from intStartIndex onward; otherwise
                // nothing is written and 0 is returned. Example: with 5 entries, start index 4 is
                // processed but start index 5 is not.
                if ((intStartIndex <= destList.Count - 1))
                {
                    // ConvertListから開始インデックスまで
                    // メインデータが追加の場合カウントアップ
                    for (int i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        // Only dest slots already flagged Appended or Modified are chosen, and any
                        // other flag leaves the slot untouched. Example: start index 2 with flags
                        // Appended, other, Modified at indices 2, 3 and 4 gives arr = {2, 4} and
                        // TargetCount = 2.
                        switch (destList[i].EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // Resize keeps the earlier elements, so arr[0..TargetCount-1]
                                // holds the matched indices in scan order.
                                System.Array.Resize(ref arr, TargetCount + 1);
                                arr[TargetCount] = i;
                                TargetCount = TargetCount + 1;
                                break;
                            default:
                            break;
                        }
                    }

                    // With no writable slots the source list is never read and 0 is returned.
                    if ((0 < TargetCount))
                    {
                        // Source entries are paired with slots purely by order, with no match on
                        // AbbrNo or any other key. The n-th qualifying source entry goes to the
                        // n-th chosen slot.
                        foreach (DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr source in sourceList)
                        {
                            // The loop stops once every slot is filled, so a longer source list
                            // never indexes past the end of arr.
                            if (ConvertCount >= TargetCount) break;
                            // Source entries with any flag other than Appended, Registered or
                            // Modified are skipped and do not use up a slot. Registered qualifies
                            // here even though it does not select a dest slot in the scan above.
                            switch (source.EditFlag)
                            {
                                case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    // Box-mode entries are skipped by the same test as in
                                    // CreateCollection, so both methods leave out the same
                                    // entries.
                                    if ((IsEnableSendMode(source) == true))
                                    {
                                        // Overwrites the existing dest entry in place rather than
                                        // adding one. Qualifying source entries beyond the slots are
                                        // not written.
                                        { var refDest = destList[arr[ConvertCount]]; ConvertItem(source, ref refDest); }
                                        // The count rises only after a write, so a skipped entry
                                        // keeps the slot free. Continuing the example, with arr =
                                        // {2, 4} and source flags Modified, other, Appended in Box
                                        // mode, Registered, the first entry goes to index 2, the
                                        // fourth to index 4, and 2 is returned.
                                        ConvertCount = ConvertCount + 1;
                                    }
                                break;
                            }
                        }
                    }
                }
            // The result is at most TargetCount and is lower when too few source entries qualify.
            // Chosen slots beyond that count keep their previous contents.
            return ConvertCount;
        }
        /// <summary>
        /// SendModeによるコレクション格納可否
        /// </summary>
        /// <param name="source">ソース</param>
        /// <returns>True:格納可</returns>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr source)
        {
            // Any send mode not listed below counts as storable, including values outside the
            // named cases.
            bool ret = true;
            // The result of WhatIsMySendMode is cast to the V67 SendModeType so it can be compared
            // with the enum members.
            switch (((DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.SendModeType)(source.WhatIsMySendMode())))
            {
                case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.SendModeType.Box:
                case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.SendModeType.BoxBody:
                case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.SendModeType.BoxFiery:
                    // Box, BoxBody and BoxFiery entries are left out of both CreateCollection and
                    // MoveCollection.
                    ret = false;
                break;
            }
            return ret;
        }
        /// <summary>
        /// Item変換
        /// </summary>
        /// <param name="source">ソース</param>
        /// <returns>デスト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest)
        {
            // MoveCollection passes an existing object, which is written in place, while
            // CreateCollection passes null. In a reused dest, any field not assigned below keeps
            // the value it already had.
            if ((dest == null))
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr();
            }
                // From here values are copied one by one into dest's existing child objects, such
                // as SendConfiguration and FaxConfiguration. Those objects must already exist on
                // dest, and on source too, or the assignment throws NullReferenceException.
                dest.AbbrNo = source.AbbrNo;
                dest.Name = source.Name;
                dest.SearchKey = source.SearchKey;
                dest.IsWellUse = source.IsWellUse;
                dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
                // ReferLicence is replaced with a new object rather than filled in, so earlier
                // licence settings on a reused dest are discarded. Only ReferPossibleLevel comes
                // from the source.
                dest.ReferLicence = new DataObjectV719.Device.Address.Parameter.CReferLicence();
                // The licence mode and group number are fixed values, not read from the source, so
                // every entry converted here uses level-based reference with group "0".
                dest.ReferLicence.UseReferLicence = "Level";
                dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
                dest.ReferLicence.ReferGroupNo = "0";
                    dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
                        dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                        dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
                        dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                        dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
                    dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
                        // Only leaf fields are assigned here, and the AddressInfo and per-mode
                        // objects of dest are never replaced, so dest keeps its own instances of
                        // them.
                        dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
                        dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
                            // FTP, SMB and WebDAV user names, passwords, folders and ports are
                            // carried over as they are, with no conversion in this method.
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
                    // FaxConfiguration values are copied one to one, including the timer hour and
                    // minute, with no range check or conversion here.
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
                        // Within IfaxMode only the resolution flags change type, and the paper
                        // width and compression flags are copied as they are.
                        dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
                            // The V67 resolution flags are strings while the V719 ones are bool,
                            // so each one goes through ChengeBoolean. For example, "True" becomes
                            // true and "" becomes false.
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
                // EditFlag is set last, from the source through CCommon.GetEditFlag. In
                // MoveCollection, a slot chosen because it was Appended or Modified therefore ends
                // up with the flag derived from its paired source entry.
                dest.EditFlag = DataConvertV719.UnityToUnity.V67toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            // This is the same object as the ref parameter, so callers may use either.
            return dest;
        }
        /// <summary>
        /// Bool関数に変換
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string is treated as false instead of being passed to Convert.ToBoolean,
            // which throws FormatException for "".
            if ((strParam == ""))
            {
                return false;
            }
            else
            {
                // Convert.ToBoolean accepts "True" or "False" in any letter case with surrounding
                // white space trimmed, and returns false for null. It throws FormatException for
                // anything else, such as "1".
                return System.Convert.ToBoolean(strParam);
            }
        }
        /// <summary>
        /// Unlike CreateCollection, this filters nothing by send mode. Every source entry yields
        /// one dest entry in the same order, so both counts are equal.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr source in sourceList)
            {
                // Each entry goes through the reflection-based overload below rather than
                // ConvertItem. The fixed ReferLicence values and the string-to-bool resolution
                // mapping are not set on this path.
                destList.Add(Convert(source));
            }
            return destList;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr();
            // Defaults are set before the transfer, so any dest property the transfer does not
            // fill keeps its default value.
            dest.SetDefault(true);
            // The ref parameter of Transfer is typed object, so dest is passed through this
            // variable. Because dest, not destObject, is returned, the result depends on Transfer
            // filling that same instance.
            object destObject = dest;
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.PropToProp);
            // This is set after the transfer, so the mapped edit flag replaces whatever the
            // reflection copy left in EditFlag.
            dest.EditFlag = DataConvertV719.UnityToUnity.V67toV719.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

    }

}
