
/*
 * Turns V711 one-touch destinations into V515s ones in three ways. CreateCollection keeps only
 * entries whose send mode is set and field-maps each of them through ConvertItem. MoveCollection
 * writes converted source entries into already edited destination slots, pairing them by position.
 * Convert fills defaults and then copies by reflection, with no filtering. In every path the edit
 * flag is set last through the Common helper, so it is never left to the field copy.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV515s.Address
{
    using DRADEVIO.bt.psa.v4.DataObjectV515s;
    using DO69 = DRADEVIO.bt.psa.v4.DataObjectV711;
    using DO512 = DRADEVIO.bt.psa.v4.DataObjectV515s;

    /// <summary>
    /// Converts one-touch destinations from the V711 data objects to V515s. Each method returns a
    /// new or filled V515s object and does not change the source.
    /// </summary>
    public class CAbbr
    {

        /// <summary>リストを変換する</summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <returns>変換後リスト</returns>
        /// <remarks></remarks>
        public static DO512.Device.Address.CAbbrCollection CreateCollection(DO69.Device.Address.CAbbrCollection sourceList)
        {

            // Entries whose send mode is NotRegistered are dropped, so the result can be shorter
            // than sourceList. Its indices then need not line up with the source.
            DO512.Device.Address.CAbbrCollection destList = new DO512.Device.Address.CAbbrCollection();

            foreach (DO69.Device.Address.CAbbr source in sourceList)
            {
                // 変換先リストに追加対象の場合
                if (IsEnableSendMode(source) == true)
                {
                    // 変換を行う
                    DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CAbbr refNull1 = null;
                    // The null ref makes ConvertItem create a new destination object for each kept
                    // entry.
                    destList.Add(ConvertItem(source, ref refNull1));
                }
            }

            return destList;

        }

        /// <summary>リストを変換する</summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <param name="destList">変換先リスト</param>
        /// <param name="intStartIndex">開始index</param>
        /// <remarks></remarks>
        public static int MoveCollection(DO69.Device.Address.CAbbrCollection sourceList, ref DO512.Device.Address.CAbbrCollection destList, int intStartIndex)
        {

            // paths collects the destination indices that may be overwritten, lnt counts them, and
            // currCount counts the slots filled so far, which is also the return value.
            int[] paths = null;
            int lnt = 0;
            int currCount = 0;

                // Nothing is done when intStartIndex is past the last index of destList. In
                // that case the function returns 0.
                if (intStartIndex <= destList.Count - 1)
                {
                    // Only Appended and Modified slots are collected. Registered and Deleted
                    // slots, and any other flag, are never written. For example, dest flags
                    // [Modified, Registered, Appended] with start 0 give paths [0, 2] and lnt 2.
                    for (int intIndex = intStartIndex; intIndex <= destList.Count - 1; intIndex++)
                    {
                        switch (destList[intIndex].EditFlag)
                        {
                            case DO512.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DO512.Device.Common.CEnumDefine.EEditFlag.Modified:
                                System.Array.Resize(ref paths, lnt + 1);
                                paths[lnt] = intIndex;
                                lnt = lnt + 1;
                            break;
                        }
                    }

                    if (lnt > 0)
                    {
                        // The nth qualifying source item is written into the nth collected slot.
                        // Qualifying source items beyond lnt are not written, because paths
                        // has no entry beyond lnt - 1.
                        foreach (DO69.Device.Address.CAbbr sourceItem in sourceList)
                        {
                            // Leaves the loop as soon as every collected slot is filled, so later
                            // source entries are not examined.
                            if (currCount >= lnt) break;
                            switch (sourceItem.EditFlag)
                            {
                                // Source entries flagged Deleted are converted too, but Registered
                                // ones are not. Continuing the example, source [Registered A,
                                // Modified B with no send mode, Deleted C, Appended D, Modified E]
                                // skips A and B, puts C in slot 0 and D in slot 2, and stops
                                // before E. The method returns 2.
                                case DO69.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DO69.Device.Common.CEnumDefine.EEditFlag.Modified:
                                case DO69.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                    // Entries whose send mode is unset are passed over without
                                    // using up a slot. Otherwise the slot object is passed by ref,
                                    // filled in place by ConvertItem and stored back at the same
                                    // index.
                                    if (IsEnableSendMode(sourceItem) == true)
                                    {
                                        { var refItem = destList[paths[currCount]]; ConvertItem(sourceItem, ref refItem); destList[paths[currCount]] = refItem; }
                                        currCount = currCount + 1;
                                    }
                                break;
                            }
                        }
                    }
                }

            // The result is 0 when intStartIndex is out of range, when no slot qualifies, or when
            // no source entry qualifies.
            return currCount;

        }

        /// <summary>送信モード実現可否確認処理</summary>
        /// <param name="source">送信宛先情報</param>
        /// <returns></returns>
        /// <remarks></remarks>
        private static bool IsEnableSendMode(DO69.Device.Address.CAbbr source)
        {

            // Only the NotRegistered result rejects an entry. Any other send mode, FAX included,
            // returns true.
            switch (source.WhatIsMySendMode())
            {
                // 送信１モードに設定がない場合
                case DO69.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                    return false;
                    // 送信１モードがFAXの場合
                    break;
            }

            return true;

        }

        /// <summary>項目を変換する</summary>
        /// <param name="source">変換元項目</param>
        /// <param name="dest">変換先項目</param>
        /// <returns>変換後項目</returns>
        /// <remarks></remarks>
        public static DO512.Device.Address.CAbbr ConvertItem(DO69.Device.Address.CAbbr source, ref DO512.Device.Address.CAbbr dest)
        {

            // A reused dest keeps every field not assigned below. The exception is ReferLicence,
            // which is replaced with a new object.
            if (dest == null == true)
            {
                dest = new DO512.Device.Address.CAbbr();
            }


                dest.AbbrNo = source.AbbrNo;

                dest.Name = source.Name;
                dest.SearchKey = source.SearchKey;
                dest.IsWellUse = source.IsWellUse;
                dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

                // 参照ライセンス情報
                dest.ReferLicence = new DO512.Device.Address.Parameter.CReferLicence();
                // Whatever the source held, the licence mode is fixed to "Level" and the group
                // number to "0". Only the possible level is carried over.
                dest.ReferLicence.UseReferLicence = "Level";
                dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
                dest.ReferLicence.ReferGroupNo = "0";

                // 宛先情報１
                    // 送信１モードグループ設定情報
                    dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
                    // 通知宛先情報
                        // 通知するMFPを選択してください
                        dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                        // メール
                            // メールの設定内容
                            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
                    // データ通知メール時件名・本文設定
                        // データ通知メール時件名（定型文）
                        dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                        // データ通知メール時本文（定型文）
                        dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
                    // 送信１モード
                    dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
                    // 宛先情報１
                        // 送信モード
                        dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
                        // メール
                            // メールの設定内容
                            dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
                        // FTPサーバー
                            //ユーザー名
                            dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                            //パスワード
                            dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                            //保存するフォルダーのパス
                            dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                            //送信先アドレス（ホスト名）
                            dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                            //ポート番号
                            dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                            //プロキシーを使用
                            dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                            //匿名
                            dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                            //パッシブ
                            dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
                        // SMB
                            // ホスト名
                            dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                            // ユーザー名
                            dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                            // パスワード
                            dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                            // 保存するフォルダーのパス
                            dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
                        // BOX
                            // 名前
                            dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                            // IDNo
                            dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
                        // FAX MODEL端末
                            //電話番号
                            dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
                        // IFAX
                            // Eメールアドレス
                            dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
                        // SIPFAX
                            //電話番号
                            dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
                        // IPアドレスFAX
                            // 送信先アドレス（ホスト名）
                            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                            //ポート番号
                            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
                        // WebDav
                            //送信先アドレス（ホスト名）
                            dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                            //保存するフォルダーのパス
                            dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                            //パスワード
                            dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                            //ポート番号
                            dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                            //プロキシーを使用
                            dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                            //SSL
                            dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                            //ユーザー名
                            dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
                        // 宛先番号
                        dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                        // グループ宛先番号
                        dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
                        dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                        dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                        dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                        dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                        dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

                // FAX設定
                    // NETWORK FAX モデル
                    dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
                    // FAX機能共通設定
                        // FAXの機能有効設定
                        dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
                        // FAXの通信回線情報
                            // 回線を自動選択する
                            dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                            // 送信するときに使用する回線
                            dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
                        // オーバーシーズモードる
                        dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                        // ECMを使用しない
                        dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                        // V.34を使用
                        dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
                        // V.34使用時はECM機能を明示的にONにする
                        if ((dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF == false) && (dest.FaxConfiguration.FaxCommonMode.IsEcmOFF == true))
                        {
                            // This check reads the dest values, so it must follow both copies
                            // above; placed earlier, they would overwrite it. Example: source
                            // IsEcmOFF true with IsV34ModemOFF false ends with dest IsEcmOFF
                            // false.
                            dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = false;
                        }
                        // 原稿面設定
                            // 原稿面設定を使用する
                            dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                            // 原稿面
                            dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
                        // 枚数設定
                        dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
                        // 送信前にページ内容を確認する
                        dest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
                    // NETWORK FAXモード
                        // すぐに送信
                        dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                        // パスワード登録送信
                        dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
                        // ポーリング送信
                        dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                        // F コード通信
                        dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                        // 自局名登録
                        dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
                        // 指定時刻に送信
                            // 選択時刻に送信する
                            dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
                            // 設定時刻
                                // 時
                                dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                                // 分
                                dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
                        // 送信サブアドレス
                        dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                        // 送信パスワード
                        dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
                    // i-FAX
                        // i-Fax機能
                            // FAXの機能有効設定
                            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
                            // 解像度能力
                                // 200×100
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                                // 200×200
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                                // 300×300
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                                // 400×400
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                                // 600×600
                                dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
                            // 原稿サイズ能力
                                // 用紙サイズ：A3
                                dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                                // 用紙サイズ：A4
                                dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                                // 用紙サイズ：B4
                                dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
                            // 圧縮形式
                                // MH
                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                                // MR
                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                                // MMR
                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                                // JBIG
                                dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

                // Assigned last, so the mapped flag is what the caller sees on the returned
                // object.
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);


            return dest;

        }

        /// <summary>
        /// 文字列情報をブール値に変換する
        /// </summary>
        /// <param name="strParam">文字列情報</param>
        /// <returns>True or False</returns>
        /// <remarks></remarks>
        private static bool ChengeBoolean(string strParam)
        {

            // 文字列が空の場合
            if (strParam == "")
            {

                // An empty string maps to false instead of reaching Convert.ToBoolean.
                return false;

            }

            // Convert.ToBoolean accepts "True" or "False" in any case, ignoring surrounding
            // whitespace, and returns false for null. For example, "true" gives true, while "1" or
            // "Yes" throws a FormatException.
            return System.Convert.ToBoolean(strParam);

        }

        /// <summary>リストを変換する</summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <returns>変換後リスト</returns>
        /// <remarks></remarks>
        public static DO512.Device.Address.CAbbrCollection Convert(DO69.Device.Address.CAbbrCollection sourceList)
        {

            // Unlike CreateCollection, every source entry is kept, including those with no send
            // mode, so indices match sourceList one to one.
            DO512.Device.Address.CAbbrCollection destList = new DO512.Device.Address.CAbbrCollection();

            foreach (DO69.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;

        }

        /// <summary>項目を変換する</summary>
        /// <param name="source">変換元項目</param>
        /// <returns>変換後項目</returns>
        /// <remarks></remarks>
        public static DO512.Device.Address.CAbbr Convert(DO69.Device.Address.CAbbr source)
        {

            DO512.Device.Address.CAbbr dest = default(DO512.Device.Address.CAbbr);
            dest = new DO512.Device.Address.CAbbr();
            // SetDefault runs before the reflection transfer, so values the transfer copies win
            // over the defaults.
            dest.SetDefault(true);
            { object refObj = dest; CTransferByReflection.Transfer(source, ref refObj, CTransferByReflection.CopyMethod.PropToProp); }

            // Set after the transfer, so the mapped flag replaces whatever value the reflection
            // copy wrote into EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;

        }

    }
}
