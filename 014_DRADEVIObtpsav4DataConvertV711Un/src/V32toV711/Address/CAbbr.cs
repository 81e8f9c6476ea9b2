

/*
 * Converts short-address (短縮宛先) entries from the v3 data objects to the v4 ones. CreateCollection
 * builds a new destination collection, and MoveCollection overwrites chosen slots of an existing
 * one starting at a given index. Both keep only sources that IsEnableSendMode accepts and hand
 * each kept source to ConvertItem. ConvertItem copies the fields one by one onto a new or supplied
 * destination, sets fixed reference-licence values and maps the edit flag last. Every method is
 * static and no state is kept between calls.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V32toV711.Address
{
    using DRADEVIO.bt.psa.v3.DataObjectV32.Device;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device;


    /// <summary>
    /// 短縮宛先のデータを変換するクラスです。
    /// </summary>
    public class CAbbr
    {

        //'短縮宛先コレクション返還処理
        /// <summary>
        /// 旧短縮宛先のデータから新短縮宛先のコレクションを作成します。
        /// </summary>
        /// <param name="sourceList">変換元のデータコレクション</param>
        /// <returns>短縮宛先の変換後コレクション</returns>
        public static v4.DataObjectV711.Device.Address.CAbbrCollection CreateCollection(v3.DataObjectV32.Device.Address.CAbbrCollection sourceList)
        {
            //新しい値を返却するコレクションオブジェクト
            v4.DataObjectV711.Device.Address.CAbbrCollection destList = new v4.DataObjectV711.Device.Address.CAbbrCollection();
            // Entries keep their source order, and excluded send modes leave no gap. An empty
            // sourceList gives an empty collection. A Nothing sourceList throws here, which is why
            // DataDatatoV711 checks it first.
            foreach (v3.DataObjectV32.Device.Address.CAbbr source in sourceList)
            {
                // 下記以外を変換送信については、契約が必要な短縮項目としてメボシ化を行う
                if (IsEnableSendMode(source))
                {
                    // A fresh null reference is declared on each pass, so ConvertItem builds a new
                    // destination object every time. If one variable were reused across passes, it
                    // would still hold the first object after the first call, and every later
                    // entry would overwrite and re-add that same instance.
                    DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr refNull1 = null;
                    // ConvertItem returns the object it built, which is the same reference that
                    // refNull1 now holds, and that object is what gets added.
                    destList.Add(ConvertItem(source, ref refNull1));
                }
            }
            // sourceList is only read, and each call returns a newly created collection.
            return destList;
        }

        //'短縮宛先の更新
        /// <summary>
        /// 旧短縮宛先のデータから新短縮宛先の更新されたデータのみを更新します。
        /// </summary>
        /// <param name="sourceList">変換元のデータコレクション</param>
        /// <param name="destList">変換先データコレクション</param>
        /// <param name="intStartIndex">変更後コレクション先頭No</param>
        /// <returns>更新されたインデックス数</returns>
        public static int MoveCollection(v3.DataObjectV32.Device.Address.CAbbrCollection sourceList, ref v4.DataObjectV711.Device.Address.CAbbrCollection destList, int intStartIndex)
        {

            // The collected destination indexes, grown one element at a time. The array stays null
            // when no slot qualifies, and it is only read when intModifyCount is above 0.
            int[] arr_intModifyIndexList = null;
            // The number of indexes held in arr_intModifyIndexList, which is also the most entries
            // this call can overwrite.
            int intModifyCount = 0;
            // The number of slots overwritten so far. It is also the position in
            // arr_intModifyIndexList of the next slot to fill, and it is the return value.
            int intUpdateCount = 0;
            int intItemCount = 0;

                // Nothing is scanned and 0 is returned when intStartIndex is past Count - 1.
                // With a Count of 5, a start index of 4 is the highest that runs.
                if (intStartIndex <= destList.Count - 1)
                {
                    //新短縮宛先のコレクションから更新・新規追加されたインデックスを取得する
                    for (intItemCount = intStartIndex; intItemCount <= destList.Count - 1; intItemCount++)
                    {
                        // Only slots whose flag is Registered or Appended become targets, in
                        // ascending index order. For example, with Count 6, start 2 and flags
                        // Registered, Deleted, Appended, Registered at indexes 2 to 5, the array
                        // becomes [2, 4, 5] and intModifyCount becomes 3.
                        switch (destList[intItemCount].EditFlag)
                        {
                            case v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                                // Array.Resize on a null array creates one of the requested
                                // length, so the first hit makes a one-element array. Each later
                                // hit copies the contents into an array one element longer.
                                System.Array.Resize(ref arr_intModifyIndexList, intModifyCount + 1);
                                arr_intModifyIndexList[intModifyCount] = intItemCount;
                                intModifyCount += 1;
                            break;
                        }
                    }

                    //更新項目がある場合
                    if (intModifyCount > 0)
                    {
                        //旧データのインスタンスに対し更新・新規追加されたインデックスがあれば
                        //変換処理実行
                        foreach (v3.DataObjectV32.Device.Address.CAbbr source in sourceList)
                        {
                            // This break sits outside the switch, so it ends the foreach once
                            // every collected slot has been filled. Without it, the next write
                            // would index past the end of arr_intModifyIndexList.
                            if (intUpdateCount >= intModifyCount) break;
                            // Source entries are paired with the collected slots by position. The
                            // first qualifying source overwrites the slot at
                            // arr_intModifyIndexList(0), the next the one at (1), and so on.
                            // Qualifying sources beyond intModifyCount are not written.
                            switch (source.EditFlag)
                            {
                                // A source counts only if its own flag is Registered or Appended
                                // and IsEnableSendMode accepts it. Any other source is passed over
                                // without using a slot, so the n-th slot pairs with the n-th
                                // qualifying source, not the n-th source.
                                case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended:
                                    // 下記以外を変換送信については、契約が必要な短縮項目としてメボシ化を行う
                                    if (IsEnableSendMode(source))
                                    {
                                        { var refItem = destList[arr_intModifyIndexList[intUpdateCount]]; ConvertItem(source, ref refItem); destList[arr_intModifyIndexList[intUpdateCount]] = refItem; }
                                        // The counter advances only after a write, so a skipped
                                        // source leaves the next slot for the following qualifying
                                        // source.
                                        intUpdateCount += 1;
                                    }
                                break;
                            }
                        }
                    }
                }

            // Slots not reached keep their previous contents. For example, with slots [2, 4, 5]
            // and only two qualifying sources, indexes 2 and 4 are overwritten, index 5 is
            // untouched, and 2 is returned.
            return intUpdateCount;
        }

        /// <summary>
        /// 送信モードがv4で有効であるか
        /// </summary>
        /// <param name="source">短縮宛先 1項目</param>
        /// <returns>短縮宛先の送信モードがv4で有効であるかを返却</returns>
        private static bool IsEnableSendMode(v3.DataObjectV32.Device.Address.CAbbr source)
        {
            // Only the value from WhatIsMySendMode decides the result; the entry's edit flag is
            // not looked at here.
            switch (source.WhatIsMySendMode())
            {
                // The three send mode values cast from the numbers 4, 11 and 12 are the only ones
                // rejected. Every other value falls to default and is accepted, including a value
                // that matches no enum member.
                case (DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType)4:
                case (DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType)11:
                case (DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType)12:
                    return false;

                    break;
                default:
                    return true;
                break;
            }
        }

        /// <summary>
        /// 旧短縮宛先のデータから新短縮宛先のデータに変換する関数です。
        /// </summary>
        /// <param name="source">旧データ</param>
        /// <param name="dest">新規データ</param>
        /// <returns>変換データ</returns>
        public static v4.DataObjectV711.Device.Address.CAbbr ConvertItem(v3.DataObjectV32.Device.Address.CAbbr source, ref v4.DataObjectV711.Device.Address.CAbbr dest)
        {
            // From CreateCollection, dest is null, so a new object is built and handed back
            // through ref. From MoveCollection, dest is the existing slot object, and its fields
            // are overwritten in place.
            if (dest == null)
            {
                dest = new v4.DataObjectV711.Device.Address.CAbbr();
            }

                dest.AbbrNo = source.AbbrNo;
                dest.Name = source.Name;
                dest.SearchKey = source.SearchKey;
                dest.IsWellUse = source.IsWellUse;
                dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

                // ReferLicence is always replaced by a new instance rather than updated, so any
                // licence settings a reused dest carried are dropped. Only ReferPossibleLevel
                // comes from source; UseReferLicence and ReferGroupNo are set to the fixed strings
                // shown.
                dest.ReferLicence = new v4.DataObjectV711.Device.Address.Parameter.CReferLicence();
                dest.ReferLicence.UseReferLicence = "Level";
                dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
                dest.ReferLicence.ReferGroupNo = "0";

                    // From here on, the nested SendConfiguration and FaxConfiguration objects are
                    // written into but never created. Every level down to each leaf must already
                    // be non-null on both source and dest, or the assignment throws
                    // NullReferenceException.
                    dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

                        dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                        dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

                        dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                        dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

                    dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

                        // The send mode is copied as it stands. The filtering by send mode
                        // happened in the callers through IsEnableSendMode and is not repeated
                        // here.
                        dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
                        dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

                            // The settings for every destination kind (FTP, SMB, box, fax,
                            // internet fax, SIP fax, IP address fax, WebDAV) are copied whatever
                            // the send mode is, so blocks the entry does not use are carried over
                            // as well.
                            dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                            // Passwords are assigned directly, with no conversion on the way.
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
                        // The address-level AbbrNo and GroupAbbrNo are separate from the entry's
                        // own AbbrNo at the top, and each is copied from its own source field.
                        dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                        dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
                        // The S/MIME setting is copied one field at a time, and SmimeData is
                        // assigned directly after it.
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
                            // The timer's enable flag and its hour and minute are copied
                            // separately; no check is made that the time values are in range.
                            dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
                                dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                                dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
                        dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                        dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

                        // The internet fax capability and the five resolution values go through
                        // Common.CCommon.ChengeBoolean into the Is-prefixed flags. The paper width
                        // and compression flags below are assigned directly.
                        dest.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability);

                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

                // The edit flag is set last and translated through Common.CCommon.GetEditFlag, so
                // a reused slot takes the source's flag rather than keeping its own.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // The returned reference is the same object as dest, so callers may use either one.
            return dest;
        }

    }

}
