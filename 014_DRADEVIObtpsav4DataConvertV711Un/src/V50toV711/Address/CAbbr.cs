
/*
 * Converts V50 address book entries into V711 entries along two separate paths. On the first path,
 * CreateCollection and MoveCollection filter entries with IsEnableSendMode and copy fields one by
 * one through ConvertItem. CreateCollection appends new objects, while MoveCollection overwrites
 * existing destination rows chosen by edit flag. On the second path, the Convert overloads start
 * from a defaulted V711 object and copy through CTransferByReflection. Every path ends by mapping
 * the edit flag through Common.CCommon.GetEditFlag, and ChengeBoolean turns V50 string flags into
 * Booleans for the field-by-field path.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V50toV711.Address
{
/// <summary>
/// Converts V50 address book entries to V711. CreateCollection and MoveCollection drop PC-Fax, group
/// and unknown-mode entries. The Convert overloads keep every entry.
/// </summary>
public class CAbbr
{

#region メソッド

    /// <summary>
    /// 宛先コレクションの変換を行い、変換後のコレクションを返す
    /// </summary>
    /// <param name="sourceList">変換元のコレクション</param>
    /// <returns>変換後のコレクション</returns>
    /// <remarks>新規作成</remarks>
    public static DataObjectV711.Device.Address.CAbbrCollection CreateCollection(DataObjectV50.Device.Address.CAbbrCollection sourceList)
    {
        // Each entry that passes the send-mode check is appended as a new V711 object, in source
        // order.
        DataObjectV711.Device.Address.CAbbrCollection DestList = new DataObjectV711.Device.Address.CAbbrCollection();
        // An empty source gives an empty collection. refNull1 is declared inside the loop, so each
        // entry gets its own new object from ConvertItem.
        foreach (DataObjectV50.Device.Address.CAbbr Abbr in sourceList)
        {
            // Entries whose send mode is NotRegistered are skipped, so the result can hold fewer
            // entries than the source.
            if (!IsEnableSendMode(Abbr)) { continue; }
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr refNull1 = null;
            // ConvertItem assigns the new object through refNull1 and also returns it. The
            // returned object is the one added.
            DestList.Add(ConvertItem(Abbr, ref refNull1));
        }
        return DestList;
    }

    /// <summary>
    /// 宛先コレクションの変換を行い、変換後のコレクションを返す
    /// </summary>
    /// <param name="sourceList">変換元のコレクション</param>
    /// <param name="destlist">変換先のコレクション</param>
    /// <param name="intStartIndex">処理始まりのインデックス番号</param>
    /// <returns>変換数</returns>
    public static int MoveCollection(DataObjectV50.Device.Address.CAbbrCollection sourceList, ref DataObjectV711.Device.Address.CAbbrCollection destList, int intStartIndex)
    {

        // Overwrites existing V711 entries in place instead of appending. Destination items from
        // intStartIndex onward whose flag is Added or Updated become the target slots, in index
        // order.
        int[] intSaveIndex = null;
        // intIndexCount is the number of target slots stored in intSaveIndex. intConvCount is the
        // number of entries written, which is the value returned.
        int intIndexCount = 0;
        int intConvCount = 0;
        // The scan runs only when intStartIndex is at most Count - 1. Otherwise nothing is converted
        // and 0 is returned.
        if (intStartIndex <= destList.Count - 1)
        {
            // Example: destination flags Appended, some other flag, Modified and Appended at
            // indexes 0 to 3, with start index 0. Slots [0, 2, 3] are saved.
            for (int i = intStartIndex; i <= destList.Count - 1; i++)
            {
                switch (destList[i].EditFlag)
                {
                    case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                    case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                        System.Array.Resize(ref intSaveIndex, intIndexCount + 1);
                        // The array grows by one per slot, so its length stays equal to
                        // intIndexCount. Array.Resize creates it from null on the first slot.
                        intSaveIndex[intIndexCount] = i;
                        intIndexCount += 1;
                    break;
                }
            }
            // When no target slot is found, the source list is not walked and 0 is returned.
            if (intIndexCount > 0)
            {
                foreach (DataObjectV50.Device.Address.CAbbr Abbr in sourceList)
                {
                    // The loop stops as soon as every slot is filled, so later source entries are
                    // not even checked.
                    if (intConvCount >= intIndexCount) break;
                    // Source entries flagged Registered, Appended or Modified qualify. Any other
                    // flag is passed over without using a slot.
                    switch (Abbr.EditFlag)
                    {
                        case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered:
                        case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // continue here moves on to the next source entry, not just out of the
                            // switch. A NotRegistered entry therefore uses no slot and does not
                            // advance intConvCount.
                            if (!IsEnableSendMode(Abbr)) { continue; }
                            // ConvertItem writes into the existing slot object and creates none.
                            // Qualifying source entries beyond the slots are not written.
                            { var refItem = destList[intSaveIndex[intConvCount]]; ConvertItem(Abbr, ref refItem); destList[intSaveIndex[intConvCount]] = refItem; }
                            // With the slots [0, 2, 3] above and five qualifying source entries,
                            // three are written, the loop stops, and 3 is returned.
                            intConvCount += 1;
                        break;
                    }
                }
            }
        }
        return intConvCount;

    }

    /// <summary>
    /// 宛先のコレクションがV72に変換の対象かをチェックする
    /// </summary>
    /// <param name="source">変換元の宛先コレクション</param>
    /// <returns>変換対象ならTrue、そうでないならFalse</returns>
    private static bool IsEnableSendMode(DataObjectV50.Device.Address.CAbbr source)
    {

        // The V50 entry's WhatIsMySendMode decides. Only NotRegistered gives false, and every
        // other mode counts as convertible.
        switch (source.WhatIsMySendMode())
        {
            case DataObjectV50.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                return false;

                break;
            default:
                return true;
            break;
        }

    }

    /// <summary>
    /// V711用へのオブジェクト変換
    /// </summary>
    /// <param name="source">変換元データオブジェクト</param>
    /// <param name="dest">変換先(V711)データオブジェクト</param>
    /// <returns>変換先データオブジェクト</returns>
    public static DataObjectV711.Device.Address.CAbbr ConvertItem(DataObjectV50.Device.Address.CAbbr source, ref DataObjectV711.Device.Address.CAbbr dest)
    {

        //Contentsオブジェクト生成
        if (dest == null)
        {
            // CreateCollection relies on this to get a new object, while MoveCollection passes the
            // existing row through the ref argument.
            dest = new DataObjectV711.Device.Address.CAbbr();
        }

        // Nested settings are written into the sub-objects dest already holds, not replaced, so
        // each one must exist or a NullReferenceException follows. Fields not assigned below keep
        // whatever value dest already had.
            //エイリアス番号
            dest.AbbrNo = source.AbbrNo;
            //名称
            dest.Name = source.Name;
            //検索キー
            dest.SearchKey = source.SearchKey;
            //頻度設定
            dest.IsWellUse = source.IsWellUse;
            //通信設定
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            //参照ライセンス
            dest.ReferLicence = new DataObjectV711.Device.Address.Parameter.CReferLicence();
            // Unlike the other nested settings, ReferLicence is replaced by a new object, so
            // anything it held before is dropped. The licence use is fixed to "Level" and the
            // group number to "0". Only the possible level comes from the source.
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            // 送信設定
                //宛先リストへの反映
                dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
                //通知モード
                    dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                    //Email通知設定
                    dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
                //送信メール情報
                    //件名
                    dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                    //本文
                    dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
                //送信機能名
                dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
                //アドレス情報
                    //アドレス情報-送信機能名
                    dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

                    //アドレス情報-Email送信先
                    dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

                    //アドレス情報-Ftpサーバー
                        dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                        // Account names, passwords, folders and ports for each transfer mode are
                        // assigned as they are, with no conversion or validation.
                        dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

                    //アドレス情報-SmbMode
                        dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                        dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                        dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                        dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

                    //「Boxモード」
                        dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                        dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

                    //「Faxモード」
                    dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

                    //「Ifaxモード」
                    dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

                    //「Sip-Faxモード」
                    dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

                    //「IPアドレスFaxモード」
                        dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                        dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

                    //「WebDav」
                        dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                        dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                        dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                        dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                        dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                        dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                        dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

                    //アドレス情報-宛先番号
                    dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;

                    //アドレス情報-宛先番号(ｸﾞﾙｰﾌﾟ)
                    dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

                    //アドレス情報-証明書情報
                    dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                    //アドレス情報-証明書種別
                    dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                    dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                    dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

                    // The certificate fields and SmimeData are copied by assignment. No check here
                    // ties CertSize to the length of CertData.
                    dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            //Fax設定
                //Fax通信基本設定-機種
                dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

                //ファックス部基本設定
                    dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

                        //デフォルトライン選択
                        dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                        dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

                    //海外通信(RX)
                    dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;

                    //「ECM」通信設定をOFFにする
                    dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;

                    //「V.34」ファクス通信をOFFにする
                    dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

                        //内線電話設定-有効
                        //内線電話設定-ｵｰﾄまたは発信する側
                        dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                        dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

                    //原稿セット枚数
                    dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;

                    //間違い電話確認-宛先表または短縮番号を選択の場合
                    dest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

                //ファクス送信机能設定
                    //「Quick」送信する場合
                    dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;

                    //「パスワード」送信をする場合
                    dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;

                    //送信する場合
                    dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;

                    //「Fコード」送信をする場合
                    dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;

                    //受信機名
                    dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

                    //「タイマー」(Time TTI)
                        dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
                            // Only hour and minute are copied for the timer, taken as given with
                            // no range check.
                            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

                    //送信者名称
                    dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                    //送信者ID
                    dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

                //Ifax機能設定
                    //IFax機能
                    dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

                    //ifaxの解像度設定
                        // ChengeBoolean turns the V50 string flags into V711 Booleans, so an empty
                        // string becomes False.
                        dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.  ResolutionCapability.Resol200_100);
                        dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.  ResolutionCapability.Resol200_200);
                        dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.  ResolutionCapability.Resol300_300);
                        dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.  ResolutionCapability.Resol400_400);
                        dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.  ResolutionCapability.Resol600_600);

                    //ifaxの用紙サイズ設定
                        dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.  PaperCapability.IsFaxOriginalWidth1;
                        // Paper width and compression flags are assigned directly, without going
                        // through ChengeBoolean.
                        dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.  PaperCapability.IsFaxOriginalWidth2;
                        dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.  PaperCapability.IsFaxOriginalWidth3;

                    //ifaxの圧縮形式設定
                        dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                        dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                        dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                        dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            //編集フラグ
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

        // Returns the same object that the caller's dest variable now refers to, so callers can
        // use either one.
        return dest;
    }

    /// <summary>
    /// "" maps to false. Any other value goes to Convert.ToBoolean, which accepts "True" or "false"
    /// in any letter case, returns false for null, and throws FormatException for text such as "1"
    /// or "yes". That exception would end the whole conversion call.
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
    /// Converts every entry in source order through the reflection-based overload, including
    /// entries that IsEnableSendMode would reject. An empty source gives an empty collection.
    /// </summary>
    public static DataObjectV711.Device.Address.CAbbrCollection Convert(DataObjectV50.Device.Address.CAbbrCollection sourceList)
    {

        DataObjectV711.Device.Address.CAbbrCollection destList = new DataObjectV711.Device.Address.CAbbrCollection();
        foreach (DataObjectV50.Device.Address.CAbbr abbr in sourceList)
        {
            destList.Add(Convert(abbr));
        }
        return destList;

    }


    /// <summary>
    /// Unlike ConvertItem, this always starts from a new object and takes no existing row to
    /// overwrite.
    /// </summary>
    public static DataObjectV711.Device.Address.CAbbr Convert(DataObjectV50.Device.Address.CAbbr source)
    {

        DataObjectV711.Device.Address.CAbbr obj = new DataObjectV711.Device.Address.CAbbr(); //データオブジェクト変換用クラス
        object reflaction = default(object); //リフレクション

        //属性情報クラスの変換
        obj.SetDefault(true);
        // obj is passed as an object reference because Transfer takes a ref object.
        // SetDefault(true) runs first, so properties the transfer leaves alone keep their
        // defaults.
        reflaction = ((object)(obj));
        // The edit flag is set after this call, so the GetEditFlag result replaces whatever the
        // transfer copied into EditFlag.
        CTransferByReflection.Transfer(source, ref reflaction, CTransferByReflection.CopyMethod.PropToProp);
        //データオブジェクト・クラス状態フラグの変換
        obj.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

        return obj;
    }


#endregion

}
}
