// Written from the V62toV77 copy of this class in DataConvertV77 (019), read as V7.16.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V62toV716.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V62toV716.Address
{
    /// <summary>
    /// 住所録個別のコンバート
    /// </summary>
    public class CAbbr
    {
         /// <summary>
        ///  住所録コレクション変換 （コレクションを新しく生成）
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV716.Device.Address.CAbbrCollection CreateCollection(DataObjectV62.Device.Address.CAbbrCollection sourceList)
        {
            // Builds a new list with one converted item for each source entry that passes
            // IsEnableSendMode and drops the rest, so the result can be shorter than the source;
            // for example, three entries with one NotRegistered send mode give two items.
            DataObjectV716.Device.Address.CAbbrCollection destList = new DataObjectV716.Device.Address.CAbbrCollection();
            foreach (DataObjectV62.Device.Address.CAbbr item in sourceList)
            {
                // Reset to null on each pass so ConvertItem allocates a fresh destination object
                // per entry instead of overwriting the item added on the previous pass.
                DataObjectV716.Device.Address.CAbbr destItem = null;
                if (IsEnableSendMode(item))
                {
                    // The value added is the new object ConvertItem created, because destItem was
                    // null when the call was made.
                    destList.Add(ConvertItem(item, ref destItem));
                }
            }
            return destList;
        }

        /// <summary>
        /// 住所録コレクション変換 (既存のコレクションに追記)
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <param name="destList">変換先データ</param>
        /// <param name="intStartIndex">変換先の開始Index</param>
        /// <returns></returns>
        public static Int32 MoveCollection(DataObjectV62.Device.Address.CAbbrCollection sourceList, ref DataObjectV716.Device.Address.CAbbrCollection destList, Int32 intStartIndex)
        {
            // Holds the destList positions that may be overwritten and grows by one per match; it
            // stays null when nothing qualifies, which the intSize check below guards.
            Int32[] saryIndexSrc = null;
            Int32 intSize = 0;
            // Counts the source entries written into slots and doubles as the index of the next
            // slot to fill; its final value is the method's result.
            Int32 intIndex = 0;

            // Returns 0 without writing anything when the start index is past the last
            // destination position; a start on the final slot still converts into it.
            if (intStartIndex > destList.Count - 1)
            {
                return intIndex;
            }

            // First pass collects, in list order from intStartIndex, the positions of destination
            // items flagged Modified or Registered; items with any other flag, Appended and
            // Deleted included, are never overwritten.
            for (Int32 i = intStartIndex; i <= destList.Count - 1; i++)
            {
                /// intStartから変換すべきアイテムを探す
                DataObjectV716.Device.Common.CEnumDefine.EEditFlag eEditFlag = destList[i].EditFlag;
                switch (eEditFlag)
                {
                    // 変換元から新規に追加するデータ → 既存のデータを上書きする
                    case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Modified:
                    case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Registered:

                         // サイズ確保
                        Array.Resize(ref saryIndexSrc, intSize + 1);

                        // 変換すべきアイテムの変換先リスト位置を保存
                        saryIndexSrc[intSize] = i;
                        intSize++;
                        break;

                    default:
                        break;
                }
            }

            // 変換すべきデータ数 ＞ 0
            if (intSize > 0)
            {
                // 変換元データを回し、変換先へ格納
                foreach (DataObjectV62.Device.Address.CAbbr item in sourceList)
                {
                    // Stops once every collected slot is filled, so later source entries are
                    // ignored and saryIndexSrc is never indexed past its length.
                    if (intIndex >= intSize) break;
                    // 行先：「」「新規追加」のみフィルタ
                    DataObjectV62.Device.Common.CEnumDefine.EEditFlag eEditFlag = item.EditFlag;
                    // Second pass takes source entries flagged Registered, Appended or Modified
                    // that also pass the send-mode check; for example, destination flags [Deleted,
                    // Modified, Registered, Appended, Modified] with start 1 give slots 1, 2 and
                    // 4, and source flags [Appended, Deleted, Modified, Registered] fill slot 1,
                    // skip Deleted, then fill 2 and 4, returning 3.
                    switch (eEditFlag)
                    {
                        case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered:
                        case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified:

                            // 送信方式が「」適格なのみコンバート
                            if (IsEnableSendMode(item))
                            {
                                // 変換先リストのアイテムからコンバート
                                DataObjectV716.Device.Address.CAbbr destItem = destList[saryIndexSrc[intIndex]];
                                // Overwrites the existing destination item in place, so its other
                                // settings stay where ConvertItem does not assign them. Slots are
                                // filled in order, one per accepted source entry; accepted source
                                // entries beyond the collected slots are not written.
                                ConvertItem(item, ref destItem);
                                intIndex++;
                            }
                            break;

                        default:
                            break;
                    }
                }
            }

            // Zero when the start index is out of range, no destination slot qualifies or no
            // source entry is accepted; otherwise it is at most the number of collected slots.
            return intIndex;
        }

        /// <summary>
        /// 送信方法が
        /// 　　　　　「ＦＴＰ（ＦＴＰサーバ（ＦＴＰ））」
        /// 　　　　　　「ＳＭＢ（ＦＴＰサーバ（ＳＭＢ））」
        /// 　　　　　「ｅ－ＳＵＳＴＩＴＵＴＥ（ＦＴＰサーバ））」
        /// 　　　　　「ＷＥＢＤＡＶ（クライアント）」
        /// 以外ならＴｒｕｅ
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        private static bool IsEnableSendMode(DataObjectV62.Device.Address.CAbbr source)
        {
            DataObjectV62.Device.Common.CEnumDefine.SendModeType sendType = source.WhatIsMySendMode();
            // Rejects an entry only when its send mode is NotRegistered; any other SendModeType
            // value, including ones no case names, yields true.
            switch (sendType)
            {
                case DataObjectV62.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                    return false;

                default:
                    return true;
            }
        }

        /// <summary>
        /// 住所録コレクション アイテム単位変換(V62_V716)
        /// </summary>
        /// <returns></returns>
        public static DataObjectV716.Device.Address.CAbbr ConvertItem(DataObjectV62.Device.Address.CAbbr source, ref DataObjectV716.Device.Address.CAbbr dest)
        {
            // 引数なしのコンストラクタ使用時
            if (dest == null)
            {
                // Lets callers pass null and get a fresh item through both the ref argument and
                // the return value; a non-null dest is updated in place, which MoveCollection
                // depends on to overwrite existing list items.
                dest = new DataObjectV716.Device.Address.CAbbr();
            }

            //// Info
            dest.AbbrNo = source.AbbrNo;                              // 住所録NO : 1以上
            // Values are copied as they are, with no length or range checks here, so the size
            // limits noted beside each field are not enforced by this method.
            dest.Name = source.Name;                                  // 住所録名 : 0～UTF-8:32Byte
            dest.SearchKey = source.SearchKey;                        // 索引 :  0～UTF-8:32Byte
            dest.IsWellUse = source.IsWellUse;                        // 常用使用　: False : 常用(使用)
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting; // 通信設定 : FaxとNetworkFAXのみ(送信方法が"ファックス""ネットワークファックス""フラッシュ電話帳")
            // ReferLicence
            dest.ReferLicence = new CReferLicence();
            // ReferLicence is the only nested object replaced with a new instance, so any licence
            // settings already on dest are lost; the usage is fixed to "Level" and only the level
            // comes from the source.
            dest.ReferLicence.UseReferLicence = "Level";         // 文字列に変更した為
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel; // 参照使用が"レベル指定"
            dest.ReferLicence.ReferGroupNo = "0";             // V62に存在しないためデフォルト値をセットする

            // SendConfiguration and the nested objects below are taken from dest and written
            // through rather than recreated, so dest must already hold them or a
            // NullReferenceException is thrown; members not assigned here keep dest's existing
            // values.
            CSendConfiguration sendConfi = dest.SendConfiguration;
            sendConfi.SendGroup = source.SendConfiguration.SendGroup;    // 送信グループ

            // 通知先
            CNotificationMode noticMode = sendConfi.NotificationMode;
            // Only the flag and the e-mail address of the notification target are carried over;
            // other notification members keep what dest already had.
            noticMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;   // 通知先(チェック)
            noticMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;   // 通知先(テキスト) : 0～256OctetのString

            // メール情報
            CEmailInfo emailInfo = sendConfi.EmailInfo;
            emailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            emailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            // 送信方式
            sendConfi.TargetAddressType = source.SendConfiguration.TargetAddressType;    // 送信先アドレスタイプ

            CAddressInfo addressInfo = sendConfi.AddressInfo;
            // Settings for every send mode are copied whatever SendMode is selected, so the
            // inactive modes also carry their source values into the destination.
            addressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;       // 送信方法
            addressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;       // メール
            //FTPサーバ(FTP)
            CFtpServerMode ftpServerMode = addressInfo.FtpServerMode;
            ftpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;               // ユーザ名 — 半角英数字
            ftpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;       // パスワード : 半角英数字 31
            ftpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;           // 保存フォルダ : 160字 + フォルダ区切り(スペース:フォルダ階層8段)
            ftpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;         // アドレス : 文字列 64  IPv6指定時は 全角文字列 39
            ftpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;           // ポート番号 :
            ftpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;         // Proxy
            ftpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous; // 匿名を使う:
            ftpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;     // PASVモード:

            // SMBサーバ
            CSmbMode smbMode = addressInfo.SmbMode;
            smbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;                           // ホスト名 : 文字列
            smbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;                           // ユーザ名 : 半角英数字
            smbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;                   // パスワード : 半角英数字
            smbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;                       // 保存フォルダ

            // ボックス
            CBoxMode boxMode = addressInfo.BoxMode;
            boxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;                           // ボックスNO / ボックス名
            boxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;                         // ボックスNO / ボックス名

            // ファックス
            addressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;                 // FAX番号 : 半角数字+記号 教書以内
            addressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;         // インターネットFAX
            addressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;           // ネットワークFAX

            // アナログFAX
            CIPAddressFaxMode iPAddressFaxMode = addressInfo.IPAddressFaxMode;
            iPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;         // ホスト名 : 文字列 64オクテット
            iPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;     // ポート番号

            // クラウド
            CWebDavMode webDavMode = addressInfo.WebDavMode;
            webDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;               // クラウドアドレス : 半角文字列 2008オクテット
            webDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;                 // 保存先フォルダ : 半角文字列 485オクテット
            webDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;               // Proxyを使用する
            webDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;                   // SSLを使用する
            webDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;             // パスワード : 半角英数字 31オクテット
            webDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;                 // ポート番号
            webDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;                     // ユーザ名 : 半角英数字 15オクテット

            // 住所配信対象
            addressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;                           // 送信先1個人NO
            addressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;                 // 送信先グループNO

            // S/MIME署名
            addressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;     // アドレス番号   //ID
            addressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType; // アドレスタイプ //Type
            addressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;       // サイズ
            addressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;       // 証明書情報
            // The S/MIME data is assigned as a reference, so whether source and destination share
            // it depends on the type of SmimeData.
            addressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;                               // S/MIME署名情報

            // FaxConfiguration
            CFaxConfiguration fax = dest.FaxConfiguration;
            // The FAX settings follow the same in-place pattern through dest.FaxConfiguration and
            // its nested objects, which must also already exist.
            fax.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;   // 機種区分
            //  CommonMode
            CFaxCommonMode commonMode = fax.FaxCommonMode;
            commonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;     // Fax共通機能
            CCommLine commLine = commonMode.CommLine;
            commLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;    // 通信回線
            commLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;                // 通信回線
            commonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;           // 海外通信
            commonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;               // エラー訂正送信
            commonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;     // V34高速モード
            CInOutSide inOutSide = commonMode.InOutSide;
            inOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;           // 原稿セット向き
            inOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;               // 原稿セット向き
            commonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;   // 原稿枚数
            commonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;                     //宛先到達確認機能

            //  FaxSendMode
            CFaxSendMode faxSendMode = fax.FaxSendMode;
            faxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;              // クイック送信
            faxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;        // パスワード送信
            faxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;          // ポーリング送信
            faxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            faxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            CTimer timer = faxSendMode.Timer;
            timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;              // タイマー ON/OFF
            CTimeAccessValue timeAccessValue = timer.TimeAccessValue;
            // Hour and minute are copied without checking that they form a valid time.
            timeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;  // タイマー 時
            timeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;  // タイマー 分
            faxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;                          // 送信者名字
            faxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;


            //  IfaxMode
            CCapability capability = fax.IfaxMode.Capability;     // 送信者名下２桁
            capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;                // Ｉファックス機能
            CResolutionCapability resolutionCapability = capability.ResolutionCapability;
            // The resolution flags are strings in the source and booleans in the destination;
            // ChengeBoolean turns empty text into false and parses the rest, so "True" becomes
            // true and "false" becomes false.
            resolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);   // 解像度
            resolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            resolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            resolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            resolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            CPaperCapability paperCapability = capability.PaperCapability;
            paperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;   // 原稿サイズ
            paperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;   // 原稿サイズ
            paperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;   // 原稿サイズ
            CCompression compression = capability.Compression;
            compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;                        // 圧縮方式
            compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;                        // 圧縮方式
            compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;                        // 圧縮方式
            compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;                    // 圧縮方式

            // Edit
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // Returns the same instance now held in dest, so a caller may use either the return
            // value or the ref argument.
            return dest;
        }

        /// <summary>
        /// boolに変換(文字列指定)
        /// </summary>
        private static Boolean ChengeBoolean(string strParam)
        {
            // Empty text is turned into false here because Convert.ToBoolean would throw
            // FormatException for it.
            if (strParam == "")
            {
                return false;
            }

            // Accepts "True" or "False" in any letter case with surrounding white space, and null
            // gives false; any other text, such as "1" or "yes", throws FormatException out of
            // ConvertItem to its caller.
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// 住所録コレクション 単体変換
        /// </summary>
        /// <param name="originalData">V62の住所録</param>
        /// <returns>V716の住所録</returns>
        public static DataObjectV716.Device.Address.CAbbrCollection Convert(DataObjectV62.Device.Address.CAbbrCollection sourceList)
        {

            // Converts every source entry, with neither the send-mode filter nor the edit-flag
            // selection used by CreateCollection and MoveCollection, so the result always has as
            // many items as the source.
            DataObjectV716.Device.Address.CAbbrCollection destList = new DataObjectV716.Device.Address.CAbbrCollection();
            foreach (DataObjectV62.Device.Address.CAbbr item in sourceList)
            {
                destList.Add(Convert(item));
            }

            return destList;
        }
        /// <summary>
        /// 住所録 単体変換
        /// </summary>
        /// <param name="validate"></param>
        /// <param name="attribute"></param>
        /// <returns></returns>
        public static DataObjectV716.Device.Address.CAbbr Convert(DataObjectV62.Device.Address.CAbbr source)
        {
            DataObjectV716.Device.Address.CAbbr dest = new DataObjectV716.Device.Address.CAbbr();
            // Defaults are applied before the copy so that the values Transfer copies take
            // precedence over them.
            dest.SetDefault(true);
            // CAbbr is a class, so obj refers to the same instance as dest; because dest is
            // returned, values Transfer writes into that instance are kept, but any other object
            // assigned to obj would be ignored.
            object obj = dest;
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);

            // Set after the transfer so the mapped flag replaces whatever value the copy left,
            // using the same mapping ConvertItem applies.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

    }
}
