/*
 * Turns a V40 address book into V711 entries, either as a new collection or by overwriting
 * selected slots of an existing V711 collection. CreateCollection and MoveCollection both screen
 * each source entry with IsEnableSendMode and pass the survivors to ConvertItem. ConvertItem
 * copies the fields one by one and maps the edit flag through CCommon.GetEditFlag. It builds a
 * fresh V711 entry when handed null and otherwise writes into the entry it is given, which is how
 * MoveCollection updates slots in place. All members are static and keep no state between calls.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V40toV711.Address
{
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;

/// <summary>
/// Converts V40 address book entries to V711. Entries whose send mode has no V711 equivalent are
/// dropped, so V711 positions need not match V40 positions.
/// </summary>
public class CAbbr
{
    /// <summary>
    /// 全データのコレクション作成
    /// </summary>
    /// <param name="sourceList"></param>
    /// <returns></returns>
    /// <remarks></remarks>
    public static DataObjectV711.Device.Address.CAbbrCollection CreateCollection(DataObjectV40.Device.Address.CAbbrCollection sourceList)
    {
        // The result holds only the converted entries, in source order; an empty source gives an
        // empty collection.
        DataObjectV711.Device.Address.CAbbrCollection destList = new DataObjectV711.Device.Address.CAbbrCollection();
        // Example: with three source entries where the second has send mode NotRegistered, the
        // result has two entries, converted from source 0 and source 2, so source 2 ends up at
        // position 1.
        foreach (DataObjectV40.Device.Address.CAbbr abbr in sourceList)
        {
            //次期送信モードが取得できない場合または取得できる次期送信モードが不明の場合
            if (IsEnableSendMode(abbr))
            {
                //項目の移動
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr refNull1 = null;
                // refNull1 is declared inside the loop, so it is null on every pass and
                // ConvertItem allocates a new V711 entry; the object it returns, the same one it
                // stored in refNull1, is what gets added.
                destList.Add(ConvertItem(abbr, ref refNull1));
            }
        }
        return destList;
    }
    /// <summary>
    /// フラグで移動.すでにdestにデータが存在する事（一致するフラグの移動を行う）
    /// </summary>
    /// <param name="sourceList"></param>
    /// <param name="destList"></param>
    /// <returns></returns>
    /// <remarks></remarks>
    public static int MoveCollection(DataObjectV40.Device.Address.CAbbrCollection sourceList, ref DataObjectV711.Device.Address.CAbbrCollection destList, int intStartIndex)
    {
        // AddEditFlagIndex collects the dest positions that may be overwritten and EditCount is
        // its length; moveCount counts the slots already written and is also the return value.
        int[] AddEditFlagIndex = null;
        int EditCount = 0;
        int moveCount = 0;
            // When intStartIndex is past the last position, nothing is touched and 0 is returned;
            // for an empty destList, Count - 1 is -1, so any start index of 0 or more ends here.
            if ((intStartIndex <= destList.Count - 1))
            {
                // First pass: record, in ascending order, every position from intStartIndex onward
                // whose V711 flag is Appended or Modified. Example: flags [Registered, Appended,
                // Registered, Modified, Appended] with intStartIndex 2 give AddEditFlagIndex [3,
                // 4] and EditCount 2; position 1 is ignored because it lies before the start.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // The array starts as null and grows by one element per hit;
                            // Array.Resize allocates a one-element array on the first call.
                            System.Array.Resize(ref AddEditFlagIndex, EditCount + 1);
                            AddEditFlagIndex[EditCount] = i;
                            EditCount += 1;
                        break;
                    }
                }

                // With no Appended or Modified slot found, the source is never read and 0 is
                // returned.
                if (EditCount > 0)
                {
                    //AddとEditのものがある場合データ移動する
                    foreach (DataObjectV40.Device.Address.CAbbr abbr in sourceList)
                    {
                        // Stops once every collected slot has been filled, so surplus qualifying
                        // source entries stay unconverted; if the source runs out first, the
                        // remaining slots keep their old contents and the result is below
                        // EditCount.
                        if (moveCount >= EditCount) break;
                        // Second pass: a source entry qualifies when its V40 flag is Appended,
                        // Modified or OnError and IsEnableSendMode accepts it. Continuing the
                        // example, source flags [Modified, Registered, Appended with send mode
                        // NotRegistered, OnError] write source 0 into position 3 and source 3 into
                        // position 4, and the method returns 2.
                        switch (abbr.EditFlag)
                        {
                            case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError:
                                //次期送信モードが取得できない場合または取得できる次期送信モードが不明の場合
                                if (IsEnableSendMode(abbr))
                                {
                                    //項目の移動
                                    { var refItem = destList[AddEditFlagIndex[moveCount]]; ConvertItem(abbr, ref refItem); destList[AddEditFlagIndex[moveCount]] = refItem; }
                                    // Counted only after the slot at AddEditFlagIndex[moveCount]
                                    // has been rewritten in place: ConvertItem writes into the
                                    // existing object, so properties it does not assign keep their
                                    // previous values, and the slot's EditFlag becomes the flag
                                    // mapped from the source, OnError for position 4 in the
                                    // example.
                                    moveCount += 1;
                                }
                            break;
                        }
                    }
                }
            }
        // Between 0 and the number of Appended or Modified slots found from intStartIndex onward.
        return moveCount;
    }
    /// <summary>
    /// アドレス帳の次期送信モードを判定
    /// </summary>
    /// <param name="source"></param>
    /// <returns></returns>
    /// <remarks></remarks>
    private static bool IsEnableSendMode(DataObjectV40.Device.Address.CAbbr source)
    {
        // Noneset and the two IP-address-to-fax modes are not carried into V711. Every other value,
        // including any added later, counts as usable.
        switch (source.WhatIsMySendMode())
        {
            // Only NotRegistered is rejected; every other value WhatIsMySendMode returns is
            // accepted, so CreateCollection and MoveCollection skip just the entries without a
            // registered send mode.
            case DataObjectV40.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                return false;
                break;
            default:
                return true;
            break;
        }
    }

    /// <summary>
    /// 項目の移動
    /// </summary>
    /// <param name="source"></param>
    /// <param name="dest"></param>
    /// <returns></returns>
    /// <remarks></remarks>
    public static DataObjectV711.Device.Address.CAbbr ConvertItem(DataObjectV40.Device.Address.CAbbr source, ref DataObjectV711.Device.Address.CAbbr dest)
    {
        // With null, a new V711 entry is built and the caller's variable is updated through ref;
        // with an existing entry, that entry is written into, not replaced. Either way the
        // returned object is the one dest refers to after this line.
        if (dest == null) { dest = new DataObjectV711.Device.Address.CAbbr(); }
            //アドレス帳インデックス番号
            dest.AbbrNo = source.AbbrNo;
            //名称
            dest.Name = source.Name;
            //検索キー
            dest.SearchKey = source.SearchKey;
            //使用されているか？
            dest.IsWellUse = source.IsWellUse;
            //通信設定を行うか否か
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            //利用者認証共通設定
            dest.ReferLicence = new DataObjectV711.Device.Address.Parameter.CReferLicence();
            // ReferLicence is always replaced by a new object, so a slot rewritten by
            // MoveCollection loses its earlier licence settings; only ReferPossibleLevel comes
            // from the source, while UseReferLicence is fixed to "Level" and ReferGroupNo to "0"
            // for every entry.
            dest.ReferLicence.UseReferLicence = "Level";
            //参照可能レベル
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            //参照可能グループID
            dest.ReferLicence.ReferGroupNo = "0";

            // Nested objects on dest are written into, never created here, so dest must already
            // hold them. The matching source objects must not be Nothing either.
                //送信グループ
                dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
                //通知モード情報-通知有無
                    dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                    //通知モード情報-通知モード
                    dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
                //Email情報
                    dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                    // Properties of dest that this method does not assign are not reset: in
                    // MoveCollection they keep the slot's old values, and for a new entry they
                    // keep what the V711 constructor gave them.
                    dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
                //送信先アドレスタイプ
                dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
                //ポータビリティ共通情報
                    //送信サーバモード
                    dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
                    //E-mailモード- 宛先
                    dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
                    //FTPモード
                        dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                        // A null nested object on either side, such as FtpServerMode, throws
                        // NullReferenceException partway through; a slot being rewritten by
                        // MoveCollection is then left with the fields written so far and its old
                        // EditFlag, since EditFlag is set last.
                        dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                        dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

                    //SMBモード
                        dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                        dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                        dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                        dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

                    //Boxモード
                        dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                        dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

                    //Faxモード
                    dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

                    //ifaxモード
                    dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

                    //sip fax
                    dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

                    //IPアドレスFaxモード
                        dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                        dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

                    //WebDAVモード
                        dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                        dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                        dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                        dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                        dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                        dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                        dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

                    //短縮番号
                    dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                    //短縮グループ
                    dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
                    //s/mimeモード追加
                    dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                    // CertSize and CertData are copied as separate values and neither is
                    // recomputed from the other, so they agree in dest only if they agreed in the
                    // source.
                    dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                    dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                    dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                    dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            //FAXモード機能情報
                //Networkファクス機能
                dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
                //設定内容
                    //ファクス機能有無
                    dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

                    //通信回線選択
                    dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                    // Both CommLine values and, below, the ECM-OFF and V34-OFF flags are copied as
                    // they stand; unlike the V421 converter, this method applies no rule between
                    // ECM-OFF and V34-OFF.
                    dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

                    //海外通信モード
                    dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                    //ECM-OFFモード
                    dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                    //V34-OFFモード
                    dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
                    //片面/両面読み込み設定
                        dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                        dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
                    //原稿枚数計算モード
                    dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
                    //宛先確認
                    dest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

                //送信設定
                    //簡易送信モード
                    dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                    //パスワード送信
                    dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
                    //ポーリング送信
                    dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                    //子局選択
                    dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                    //識別コード情報
                    dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

                    //タイマー送信
                        dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
                        //通信開始時刻
                            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                            // Hour and Minute are copied separately with no range check, and the
                            // Timer and TimeAccessValue objects of dest are kept, not replaced.
                            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

                    //親展パスワード情報
                    dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                    dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
                //ifaxモード
                    //機能情報
                        //ファクス機能有無
                        dest.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = UnityToUnity.V40toV711.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability);
                        //解像度機能情報
                            // These V40 resolution values are converted to Boolean through
                            // CCommon.ChengeBoolean. The paper and compression flags below are
                            // assigned directly.
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = UnityToUnity.V40toV711.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                            // ChengeBoolean gives false for an empty string and parses any other
                            // text with Convert.ToBoolean, so "true" or "false" in any case
                            // converts, while other text throws FormatException before EditFlag is
                            // set; IfaxCapability above goes through the same call.
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = UnityToUnity.V40toV711.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = UnityToUnity.V40toV711.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = UnityToUnity.V40toV711.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = UnityToUnity.V40toV711.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

                        //用紙情報
                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
                        //圧縮方式情報
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;


            // Both versions have their own EEditFlag enums, so the flag is mapped through
            // GetEditFlag. MoveCollection later selects entries by this V711 flag.
            dest.EditFlag = UnityToUnity.V40toV711.Common.CCommon.GetEditFlag(source.EditFlag);

        // CreateCollection uses this return value, while MoveCollection reads the entry back from
        // its ref variable.
        return dest;
    }

}
}
