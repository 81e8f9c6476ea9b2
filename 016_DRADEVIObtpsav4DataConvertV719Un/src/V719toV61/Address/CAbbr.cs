/*
 * Converts V719 address-book entries into V61 entries, either into a new collection or by
 * overwriting entries already held in a V61 collection. CreateCollection and MoveCollection both
 * filter sources through IsEnableSendMode and map each kept entry with ConvertItem. ConvertItem
 * copies the fields one by one and ends by translating the edit flag through CCommon.GetEditFlag.
 * MoveCollection reuses existing destination objects: it first records the positions of entries
 * flagged Appended, then fills them in order. The Convert overloads take a different path,
 * starting from SetDefault(true) and copying by reflection, and they keep every source entry
 * whatever its send mode.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV61.Address
{
    /// <summary>
    /// アドレス帳を変換する。（V719→V61）
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// アドレス帳コレクションを作成する
        /// </summary>
        /// <param name="sourceList">変換元アドレス帳</param>
        /// <returns>変換後アドレス帳</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            //出力結果を返す
            DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbrCollection();

            // Entries are visited in enumeration order and an empty source yields an empty
            // collection. Entries whose send mode is NotRegistered are dropped, so the result can
            // be shorter than the source.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source in sourceList)
            {
                // Reset to null on each pass so that ConvertItem allocates a fresh V61 object for
                // every entry instead of overwriting the previous one.
                DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbr dest = null;

                if (IsEnableSendMode(source))
                {
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return (destList);
        }
        
        /// <summary>
        /// アドレス帳データを移動する。
        /// </summary>
        /// <param name="sourceList">移動元のリスト</param>
        /// <param name="destList">移動先のリスト</param>
        /// <param name="intStartIndex">移動先のリストの挿入位置</param>
        /// <returns>移動個数</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Positions in destList of entries flagged Appended, grown one slot at a time by
            // Array.Resize, which creates the array when it is still null.
            int[] intAddIdx = null;
            int intAddCnt = 0;
            // Number of sources written so far; it is also the cursor into intAddIdx and the value
            // returned.
            int intCnt = 0;

            //移動先で追加分（＋、×）のデータのインデックスを取得する。
            DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbrCollection wkAbbr = destList;

            // When intStartIndex is past the last index, nothing is scanned and 0 is returned.
            if (intStartIndex < wkAbbr.Count)
            {
                // The scan runs from intStartIndex through the last index, so entries before
                // intStartIndex are never targets.
                for (int intIdx = intStartIndex; intIdx <= wkAbbr.Count - 1; intIdx++)
                {
                    switch (wkAbbr[intIdx].EditFlag)
                    {
                        // Only Appended entries become targets; entries with any other flag at or
                        // after intStartIndex are left untouched.
                        case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended:
                            Array.Resize(ref intAddIdx, intAddCnt + 1);
                            intAddIdx[intAddCnt] = intIdx;
                            intAddCnt++;
                            break;
                    }
                }

                // With no Appended slot found, sourceList is not read at all and the method
                // returns 0.
                if (intAddCnt > 0)
                {
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source in sourceList)
                    {
                        switch (source.EditFlag)
                        {
                            // Only Registered or Modified sources are candidates; any other flag
                            // falls to default and is skipped without using up a slot.
                            case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // Worked example: the destination flags from intStartIndex 3 are
                                // [Appended, Registered, Appended, Appended], so intAddIdx is [3,
                                // 5, 6]. The sources are [Modified with a send mode, a Deleted
                                // entry, Registered with NotRegistered mode, Registered with a
                                // send mode]. Index 3 gets source 0 and index 5 gets source 3,
                                // index 6 is left as it was, and 2 is returned.
                                if (IsEnableSendMode(source) && intCnt < intAddCnt)
                                {
                                    //V61に変換
                                    DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbr drAbbr = wkAbbr[intAddIdx[intCnt]];

                                    // drAbbr is non-null, so ConvertItem writes into the object
                                    // already held in destList rather than allocating one. The
                                    // slot's EditFlag is overwritten with CCommon.GetEditFlag of
                                    // the source flag.
                                    ConvertItem(source, ref drAbbr);

                                    // intCnt rises only for sources that are actually converted;
                                    // once it equals intAddCnt, eligible sources past that point
                                    // are not written.
                                    intCnt++;
                                }
                                break;
                            default:
                                break;
                        }
                    }
                }
            }

            // At most the number of Appended entries found; Appended slots beyond that count keep
            // their existing content.
            return intCnt;
        }

        /// <summary>
        /// 変換対象となる送信モードかどうか
        /// </summary>
        /// <param name="source">アドレス帳</param>
        /// <returns>true:変換対象, false:非表示・スキャンアシスト</returns>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source)
        {
            // Only SendModeType.NotRegistered excludes an entry; every other value from
            // WhatIsMySendMode counts as convertible.
            switch (source.WhatIsMySendMode())
            {
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                    return false;
                default:
                    return true;
            }
        }

        /// <summary>
        /// アドレス帳を変換する
        /// </summary>
        /// <param name="source">変換元アドレス帳</param>
        /// <param name="dest">変換後アドレス帳</param>
        public static DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbr dest)
        {
            // A caller-supplied object is filled in place and also returned. Passing null makes
            // the method allocate one and hand it back through the ref parameter as well.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbr();
            }

            // No default setup is applied before copying, so any V61 member not assigned below
            // keeps whatever value the object already had.
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            //参照権限の情報
            dest.ReferLicence = new DataObjectV61.Device.Address.Parameter.CReferLicence();//参照権限
            // The access rights are rebuilt as a new object on every call. The mode is fixed to
            // "Level" and the group number to "0", and only the permitted level comes from the
            // source.
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;//参照権限レベル
            dest.ReferLicence.ReferGroupNo = "0";
            //送信情報の情報
            dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;//送信種別
            //通知モードの情報
            dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;//通知実施要/不要の区別
            // Nested parts such as SendConfiguration, NotificationMode, AddressInfo and
            // FaxConfiguration are not created here but written through directly, so they must
            // already exist on dest.
            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;//通知用アドレスモードの登録件数 0-5
            //メールの件名、本文情報
            dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;//件名
            dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;//本文
            //送信先の区別
            dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;//送信先アドレスの区別
            //送信先情報の情報
            dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;//送信先モード
            dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;//mailモードの登録件数 0-11
            //送信先送信モード別の送信先情報の情報：SMBモード
            dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;//ホストアドレス
            dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;//ユーザー名
            dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;//パスワード
            dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;//フォルダ

            //送信先送信モード別の送信先情報の情報：FTPモード
            dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;//ユーザー名
            dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;//パスワード
            dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;//フォルダ
            dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;//IPアドレス
            dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;//ポート番号
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;//Proxy利用可/不可
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;//匿名利用可/不可
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;//PASVモード利用可/不可

            //送信先送信モード別の送信先情報の情報：BOXモード
            dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;//Box名称
            dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;//BoxID
            //送信先送信モード別の送信先情報の情報：Faxモード
            dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;//電話番号
            //送信先送信モード別の送信先情報の情報：Ifaxモード
            dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;//宛先Email

            //送信先送信モード別の送信先情報の情報：SipFaxモード
            dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;//SIPアドレス
            //送信先送信モード別の送信先情報の情報：IPアドレスFaxモード
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;//ホスト名
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;//ポート番号
            //送信先送信モード別の送信先情報の情報：WebDavモード
            dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;//ユーザー名
            dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;//パスワード
            dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;//WebDAV先URL
            dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;//SSL通信の利用可/不可
            dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;//Proxy利用可/不可
            dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;//フォルダ
            dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;//ポート番号

            dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;//宛先アドレス帳番号
            dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;//宛先グループアドレス帳番号
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;//宛先のSMIME用アドレス番号
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;//対象となる証明書の有無
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;//証明書のサイズ
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;//証明書データ
            dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;//SMIMEデータ

            //Faxの送信先情報の情報
            dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;//ネットワークFAXのモデル

            dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;//FAX全体の機能
            dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;//自動設定
            dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;//回線
            dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;//海外通信
            dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;//ECM設定
            dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;//V34モデムの設定
            dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;//親展BOX使用不可
            dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;//親展BOX設定
            dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal; //原稿枚数
            dest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck; //エラー補正

            dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;//クイックスキャナ送信
            dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;//パスワード番号送信
            dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;//ポーリング送信
            dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;//F-code送信
            dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;//ID送信
            dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;//タイマー送信
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;//送信予約時間の設定 時
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;//送信予約時間の設定 分
            dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;//SUBコード
            dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;//TXパスワード

            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;//IFAX全体の機能

            // The five resolution flags are strings in V719 and booleans in V61, so they pass
            // through ChengeBoolean; the other capability fields are assigned with no type change.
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

            // The edit flag is set last from the V719 flag via CCommon.GetEditFlag, because the
            // two versions use separate EEditFlag enums.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV61.Common.CCommon.GetEditFlag(source.EditFlag);

            // This is the same instance as dest, whether it was passed in or created above.
            return dest;
        }

        /// <summary>
        /// String to Boolean
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            bool bRtCode;

            //共通属性　デフォルト値変換付
            if (strParam == "")
            {
                // An empty string is taken as false instead of being handed to Convert.ToBoolean.
                bRtCode = false;
            }
            else
            {
                // Convert.ToBoolean accepts "True" or "False" in any letter case with surrounding
                // white space and returns false for null. Any other text throws FormatException,
                // which is not caught here.
                bRtCode = System.Convert.ToBoolean(strParam);
            }
            return bRtCode;
        }

        /// <summary>
        /// アドレス帳リストを変換する
        /// </summary>
        /// <param name="sourceList">変換元アドレス帳リスト</param>
        /// <returns>変換後アドレス帳リスト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            //出力結果を返す
            DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbrCollection();

            // Unlike CreateCollection, every source entry is converted, including those whose send
            // mode is NotRegistered, so count and order are preserved.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return (destList);
        }

        /// <summary>
        /// アドレス帳をそのままコピーして変換する
        /// </summary>
        /// <param name="source">変換元アドレス帳</param>
        /// <returns>変換後アドレス帳</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source)
        {
            //出力結果を返す
            DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbr();

            //デフォルト値設定
            dest.SetDefault(true);

            //コピー
            object destObject = dest;
            // The reflection copy from source fields to dest properties runs after
            // SetDefault(true), so dest members it does not set keep the values SetDefault gave
            // them.
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.FieldToProp);

            // Set after the transfer so the mapped flag wins over anything the reflection copy
            // wrote to EditFlag.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV61.Common.CCommon.GetEditFlag(source.EditFlag);

            return (dest);
        }
    }
}
