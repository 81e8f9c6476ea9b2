

/*
 * Converts V54 abbreviated-dial address entries into V711 entries by two separate routes.
 * CreateCollection and MoveCollection both go through ConvertItem, which copies the send, fax and
 * I-fax settings member by member into a new or existing V711 item, after IsEnableSendMode has
 * screened out entries whose send mode is NotRegistered. CreateCollection appends new items, while
 * MoveCollection overwrites V711 items already flagged Appended or Modified. The Convert overloads
 * instead start from a defaulted V711 item and copy matching properties by reflection, with no
 * send-mode screening. Every route ends by setting the edit flag from Common.CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V54toV711.Address
{
    using static DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine;

    /// <summary>
    /// Converts abbreviated-dial entries from the V54 objects to the V711 objects. CreateCollection
    /// and MoveCollection drop entries whose send mode is unsupported, while Convert keeps every
    /// entry.
    /// </summary>
    public class CAbbr
    {

        /// <summary>
        /// 投入されたコレクションの全アイテムを変換する。
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV711.Device.Address.CAbbrCollection CreateCollection(DataObjectV54.Device.Address.CAbbrCollection sourceList)
        {
            // The result starts empty, so an empty sourceList gives an empty collection, while a
            // null sourceList makes the foreach throw NullReferenceException.
            DataObjectV711.Device.Address.CAbbrCollection result = new DataObjectV711.Device.Address.CAbbrCollection();
            foreach (DataObjectV54.Device.Address.CAbbr oldItem in sourceList)
            {
                // Rejected entries are dropped, so the result can be shorter than sourceList and
                // its positions stop lining up with the source; for example, send modes accepted,
                // NotRegistered, accepted give a two-item result whose second item comes from the
                // third source.
                if (IsEnableSendMode(oldItem))
                {
                    // Passing Nothing makes ConvertItem create a fresh V711 item for each entry.
                    DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr refNull1 = null;
                    result.Add(ConvertItem(oldItem, ref refNull1));
                }
            }

            return result;
        }

        /// <summary>
        /// 単語変換機能
        /// </summary>
        /// <param name="sourceList">変換元データ</param>
        /// <param name="destList">変換先データ</param>
        /// <param name="intStartIndex">差分を適用する対象の先頭インデックス</param>
        /// <returns>intStartIndexから適用された変換元の数</returns>
        /// <remarks></remarks>
        public static int MoveCollection(DataObjectV54.Device.Address.CAbbrCollection sourceList, ref DataObjectV711.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Writes source entries over existing destList items instead of adding new ones. When
            // intStartIndex is past destList.Count - 1, nothing is written and 0 is
            // returned.
            int[] intArrayTemp = null;
            // intCnt counts the destination slots found and equals the length of intArrayTemp,
            // while intCntMove counts the source entries written so far and indexes the next free
            // slot in intArrayTemp.
            var intCnt = 0;
            var intCntMove = 0;
            //編集対象項目検索(編集・追加）
            if (intStartIndex <= destList.Count - 1)
            {
                // Scans from intStartIndex to the last item inclusive, so items before
                // intStartIndex are never touched.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Only Appended or Modified destination items become write targets; items with
                    // any other flag, such as Registered or Deleted, are left as they are.
                    switch (destList[i].EditFlag)
                    {
                        case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // Array.Resize on a null array creates a one-element array and each
                            // later call grows it by one, so after the scan intArrayTemp holds the
                            // matching indices in ascending order.
                            System.Array.Resize(ref intArrayTemp, intCnt + 1);
                            intArrayTemp[intCnt] = i;
                            intCnt += 1;
                        break;
                    }
                }

                //項目ごと編集フラグに合わせて値を適用
                if (intCnt > 0)
                {
                    foreach (DataObjectV54.Device.Address.CAbbr oldItem in sourceList)
                    {
                        // This check runs before the flag test, so the loop ends at the first
                        // source after the last slot is filled, whether or not that source would
                        // qualify.
                        if (intCntMove >= intCnt) break;
                        // Source entries flagged Registered, Deleted or Modified are candidates;
                        // any other source flag falls through the switch without using a slot or
                        // being counted.
                        switch (oldItem.EditFlag)
                        {
                            case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // A qualifying flag is not enough: an entry whose send mode is
                                // NotRegistered is skipped, and its slot goes to the next
                                // qualifying source.
                                if (IsEnableSendMode(oldItem))
                                {
                                    // Qualifying source entries beyond the recorded Add or Edit slots
                                    // are not written, because intArrayTemp has no entry past
                                    // intCnt - 1. The slot object is updated in place.
                                    { var refItem = destList[intArrayTemp[intCntMove]]; ConvertItem(oldItem, ref refItem); destList[intArrayTemp[intCntMove]] = refItem; }
                                    // Advancing moves to the next recorded slot. Example:
                                    // destination flags Registered, Modified, Appended with
                                    // intStartIndex 0 give slots 1 and 2; sources flagged
                                    // Registered, Appended, Modified, Deleted, all with accepted
                                    // send modes, write the first source to index 1 and the third
                                    // to index 2, then the loop breaks and 2 is returned.
                                    intCntMove += 1;
                                }

                            break;
                        }
                    }
                }

            }

            // The count runs from 0 up to intCnt, and each written slot now carries the edit flag
            // mapped from its source instead of its earlier Appended or Modified flag.
            return intCntMove;
        }

        /// <summary>
        /// NONE, DirectFax and DirectIFax entries are not carried into V711. Every other send mode
        /// is accepted.
        /// </summary>
        private static bool IsEnableSendMode(DataObjectV54.Device.Address.CAbbr source)
        {
            // The result depends only on the NotRegistered case; any other value WhatIsMySendMode
            // returns reaches default.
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
        /// アイテムの変換（V54→V711）
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV711.Device.Address.CAbbr ConvertItem(DataObjectV54.Device.Address.CAbbr source, ref DataObjectV711.Device.Address.CAbbr dest)
        {

            // A null dest is replaced by a new item, and because dest is passed by ref the
            // caller's variable then refers to it. A non-null dest is updated in place: only the
            // members assigned below change, and any other values an existing item held stay as
            // they were.
            if (dest == null) { dest = new DataObjectV711.Device.Address.CAbbr(); }

                //単語番号
                dest.AbbrNo = source.AbbrNo;
                //単語名
                dest.Name = source.Name;
                //検索文字列
                dest.SearchKey = source.SearchKey;
                //登録
                dest.IsWellUse = source.IsWellUse;
                //通信設定に従う
                dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
                //参照権設定
                dest.ReferLicence = new DataObjectV711.Device.Address.Parameter.CReferLicence();
                // ReferLicence is replaced with a new object on every call rather than copied from
                // the source, so any reference setting on a reused dest is discarded, and its mode
                // is always "Level".
                dest.ReferLicence.UseReferLicence = "Level";
                // Only the permitted level comes from the source, and a null source.ReferLicence
                // makes this line throw.
                dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
                // The group number is never taken from the source; every converted entry gets "0".
                dest.ReferLicence.ReferGroupNo = "0";

                //Send Configuration
                    //SendGroup
                    dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

                    //NotificationMode
                        dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                        // Nested objects such as SendConfiguration, NotificationMode and EmailMode
                        // are written into, not created, so they must already exist on both source
                        // and dest. Of NotificationMode, only IsNotification and the email ToInfo
                        // are carried.
                        dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

                    //EmailInfo
                        dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                        // Subject and contents are carried only as their numbers.
                        dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

                    //TargetAddressType
                    dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

                    //AddressInfo
                        dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

                        //EmailMode
                        dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

                        //FtpServerMode
                            dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                            // Each of the eight FtpServerMode members written here is copied
                            // unchanged, the password included.
                            dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                            dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

                        //SmbMode
                            dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                            // SMB host, user, password and folder are copied one for one with no
                            // translation.
                            dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                            dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                            dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

                        //BoxMode
                            dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                            // The box is carried by both its name and its ID.
                            dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

                        //FaxMode
                        dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

                        //IfaxMode
                        dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

                        // The SIP fax number is copied from its own source member, separately from
                        // the FaxMode number above.
                        dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

                        //IPアドレスFAX
                            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                            // IP address fax keeps host and port as two separate values.
                            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

                        //WebDavMode
                            dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                            // Together with Address above, all seven WebDavMode members are
                            // carried, including the SSL and proxy switches.
                            dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                            dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                            dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                            dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                            dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                            dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

                        // These AddressInfo numbers are separate from the entry's own AbbrNo
                        // copied at the top of the method, and they are copied as-is.
                        dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                        dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

                        //SmimeSetting
                        dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                        // The S/MIME setting is copied field by field: address number and type,
                        // then certificate size and data as two independent values.
                        dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                        dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                        dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

                        //SmimeData
                        dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

                    //Timerは機種統合では未対応なため以下の形で対応
                    //２．宛先表定型検索(SendOperation)
                    //１．宛先表より選択(AddressSelect)
                    //２．宛先表定型検索・IP宛先別定型検索(AddressSearchResult)
                    //1. リモートアドレス（5）(scanMoreAddressOperation)
                    //2. リモートアドレス（5）(scanIpOperation)
                    //機種統合タイマーが利用されない前提で行う 2010/08/31
                    //１．通信設定(CommunicationSetting)
                    //卓上FAXは対象外 2010/09/16




                //Fax Configuration
                    //NetworkFaxメニュー
                    dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

                    //FaxCommonMode
                        dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

                        //回線選択
                            dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                            dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

                        //相手局に海外宛を通知
                        dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;

                        //ECMの中止実施
                        dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;

                        //V-34を中止する
                        dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

                        //通信枚数設定
                            dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                            dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

                        //通信枚数
                        dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;

                        //通信枚数を確認する
                        dest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;


                    //送信モード FAX

                        //即時送信（FAX）
                        dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;

                        //パスワード（FAX）
                        dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;

                        //ポーリング（FAX）
                        dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;

                        //Fコード
                        dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;

                        //相手端末ID（FAX）
                        dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

                        //タイマー送信(FAX用)
                            dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
                                // Hour and minute are copied even when IsEnable is false, so a
                                // disabled fax timer keeps its time values.
                                dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                                dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

                        //送信元部門ID（FAX）
                        dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;

                        //送信元パスワード（FAX）
                        dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

                        // Unlike the resolution flags below, IfaxCapability needs no change of
                        // type.
                        dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

                        //ResolutionCapability
                            // The source stores these resolution flags as strings, while V711
                            // stores them as Booleans.
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                            // Each flag is converted on its own, so a string that
                            // Convert.ToBoolean rejects throws from ChengeBoolean and leaves dest
                            // with the members above already written and those below untouched.
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

                        //PaperCapability
                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                            // The three width flags are Booleans on both sides and are copied
                            // directly.
                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

                        //Compression
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                            // IsMh, IsMr, IsMmr and IsJbig are copied directly, each unchanged.
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;


                //編集フラグの変換 2012/02/14
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);


            // This is the same object dest refers to after the call, so CreateCollection's use of
            // the return value and MoveCollection's use of the ref argument see the same item.
            return dest;
        }


        /// <summary>
        /// String型→Boolean型へ変換
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        private static bool ChengeBoolean(string strParam)
        {

            // An empty string counts as false instead of reaching Convert.ToBoolean, which would
            // throw FormatException for it.
            if (strParam == "")
            {
                return false;
            }
            else
            {
                // Convert.ToBoolean accepts "True" or "False" in any case, ignoring surrounding
                // white space, and returns false for null; other text, such as "1" or "yes",
                // throws FormatException. Example: "true" gives true, and " FALSE " gives false.
                return System.Convert.ToBoolean(strParam);
            }

        }

        /// <summary>
        /// 投入されたコレクションの全アイテムを変換する。
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV711.Device.Address.CAbbrCollection Convert(DataObjectV54.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, each item is built by the reflection-based single-item
            // overload, not by ConvertItem, so its contents come from SetDefault, Transfer and the
            // mapped edit flag rather than from ConvertItem's member list.
            DataObjectV711.Device.Address.CAbbrCollection result = new DataObjectV711.Device.Address.CAbbrCollection();
            foreach (DataObjectV54.Device.Address.CAbbr oldItem in sourceList)
            {
                // Overload resolution picks the single-item Convert here because oldItem is one
                // entry, and the result keeps the source's order and length.
                result.Add(Convert(oldItem));
            }

            return result;
        }

        /// <summary>
        /// 単一のアイテムを変換する。
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV711.Device.Address.CAbbr Convert(DataObjectV54.Device.Address.CAbbr source)
        {
            // A new item is created on every call, so unlike ConvertItem this overload never
            // writes into an existing V711 item.
            DataObjectV711.Device.Address.CAbbr result = new DataObjectV711.Device.Address.CAbbr();
            // Defaults are set first, so properties the transfer does not write keep their V711
            // defaults. The edit flag is set after the transfer so the mapped value is the one
            // that remains.
            result.SetDefault(true);

            { object refObj = result; CTransferByReflection.Transfer(source, ref refObj, CTransferByReflection.CopyMethod.PropToProp); }

            //編集フラグの変換 2012/02/14
            result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return result;
        }

    }
}
