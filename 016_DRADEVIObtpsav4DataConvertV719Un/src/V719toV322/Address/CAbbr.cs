/*
 * Converts address-book abbreviation entries (CAbbr) from the V719 model to the V322 model.
 * CreateCollection builds a new list and drops entries whose send mode is SMB or WebDAV.
 * MoveCollection writes qualifying source entries into existing destination slots marked Modified
 * or Deleted. Both filter with IsEnableSendMode and copy each entry with ConvertItem, which
 * assigns fields explicitly and sets a fixed reference licence. Convert copies every entry without
 * filtering, through CTransferByReflection instead. Every path ends by mapping the source EditFlag
 * through CCommon.GetEditFlag.
 */
using System;
using System.Linq;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV322.Address
{
    /// <summary>
    /// 短縮先情報クラス
    /// </summary>
    public class CAbbr
    {
        #region 公開メソッド

        // 2020/09/03 DRANENEX ADD START
        //
        //    V3.22 送信機能ﾊﾟｯｹｰｼﾞ対応：機器情報変換（短縮先）
        //
        // 
        /// <summary>
        /// コレクションの作成
        /// </summary>
        /// <param name="sourceList">変換元の情報としたCAbbrCollectionを取得する</param>
        /// <returns>変換したCAbbrCollectionを取得する</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection CreateCollection(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            // A new list is built on each call. An empty source gives an empty list, and a null
            // source makes the foreach throw.
            DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection ret_clist = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr item in sourceList)
            {
                // dest starts as null, so ConvertItem allocates a new V322 entry for each source
                // entry that is kept.
                DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr dest = null;

                // SMB/WebDAVを除外する。
                if (IsEnableSendMode(item))
                {
                    // コレクション毎に作成する
                    ret_clist.Add(ConvertItem(item, ref dest));
                }
            }
            // The result can be shorter than the source by the number of SMB and WebDAV entries.
            // For example, five source entries containing one SMB and one WebDAV give three
            // entries.
            return ret_clist;
        }

        /// <summary>
        /// コレクションの変換後のコレクションへ現在のコレクションから取得したCollectionを設定する。
        /// （設定にCAbbr.ConvertItem呼出）
        /// </summary>
        /// <param name="sourceList">変換前の情報としたCAbbrCollectionを取得する</param>
        /// <param name="destList">変換後の情報としたCEmailAbbrコレクションを設定する</param>
        /// <param name="intStartIndex">変換ソースの差分抽出の位置を取得する</param>
        /// <returns>差分（編集済み）情報の数を返します。</returns>
        public static int MoveCollection(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList,
            ref DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // alst_i holds, in ascending order, the destination indexes that may be overwritten.
            // It stays null until the first such index is found.
            int[] alst_i = null;
            // intDestCount is the number of indexes in alst_i.
            int intDestCount = 0;
            // intRet counts the source entries written so far and is the return value.
            int intRet = 0;


            //始めに差分情報の編集状態が編集(2)，又は，削除(4)の情報を検索する。
            if (intStartIndex < destList.Count)
            {
                // Scanning starts at intStartIndex, so earlier destination entries are never
                // touched. If intStartIndex is at or past the end, sourceList is not read and 0 is
                // returned.
                for (int i = intStartIndex; i <= destList.Count - 1; ++i)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag flag = destList[i].EditFlag;
                    if (flag == DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified ||
                        flag == DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted)
                    {
                        // The index array grows by one element per slot found. The old array is
                        // kept, a new one of length intDestCount + 1 is made, and the old entries
                        // are copied across. Math.Min yields alst_copy.Length, which equals
                        // intDestCount at this point.
                        int[] alst_copy = alst_i;
                        alst_i = new int[intDestCount + 1];
                        if (alst_copy != null)
                        {
                            Array.Copy(alst_copy, alst_i, Math.Min(intDestCount + 1, alst_copy.Length));
                        }
                        // The new index goes into the last position before the count is raised.
                        // For example, with start 2, Modified at index 3 and Deleted at index 7,
                        // alst_i becomes [3, 7] and intDestCount becomes 2.
                        alst_i[intDestCount] = i;
                        ++intDestCount;
                    }
                }

                //差分情報の編集状態が追加となっている情報を先頭から変換し、検索した位置の情報へ設定する
                if (intDestCount > 0)
                {
                    // Source entries are taken in list order. Only entries flagged Added,
                    // Registered or OnErrorDuplicate whose send mode is not SMB or WebDAV consume
                    // a slot; all others are passed over without using one.
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr item in sourceList)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag flag = item.EditFlag;
                        if (flag == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Added ||
                            flag == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered ||
                            flag == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                            )
                        {
                            // SMB/WebDAVを除外する。
                            if (IsEnableSendMode(item) && intRet < intDestCount)
                            {
                                // intRet indexes the slot list; qualifying source entries beyond
                                // the collected slots are not merged.
                                DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr dest = destList[alst_i[intRet]];
                                // dest is non-null here, so ConvertItem overwrites the existing
                                // object instead of allocating one. The entry inside destList
                                // therefore changes in place, and its Modified or Deleted flag is
                                // replaced by the converted source flag. For example, with slots
                                // [3, 7] and three qualifying source entries, the first fills
                                // destList[3], the second destList[7], and the third is not
                                // written.
                                ConvertItem(item, ref dest);
                                intRet++;
                            }
                        }
                    }
                }
            }

            // The result is the number of slots filled, at most intDestCount. It is zero when no
            // Modified or Deleted slot exists from intStartIndex on, or when no source entry
            // qualifies.
            return intRet;
        }
        // 2020/09/03 DRANENEX ADD END

        #endregion

        #region 非公開メソッド

        /// <summary>
        /// SerdModeを判別し、送信方法が有効か確認する。
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source)
        {
            // The entry's own WhatIsMySendMode result is the only input to the decision.
            switch (source.WhatIsMySendMode())
            {
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.Smb:
                case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.WebDav:
                    // Smb and WebDav share this single false result.
                    return false;

                // 上記以外は送信モードを搭載している。
                default:
                    // Every other SendModeType value, including any not listed here, counts as
                    // enabled.
                    break;
            }
            return true;
        }

        #endregion

        #region 公開メソッド

        /// <summary>
        /// V7.19の短縮先情報をV3.22の短縮先情報へ変換する。
        /// </summary>
        /// <param name="source">変換元の情報としたV7.19の短縮先情報を取得する。</param>
        /// <param name="dest">変換先の情報としたV3.22の短縮先情報を設定する。その他フィールドの変換に使用する。</param>
        /// <returns>変換先の情報としたV3.22の短縮先情報を返す。</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr
            ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source, 
                             ref DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr dest)
        {
            // A null dest, as passed by CreateCollection, gets a new entry that is handed back
            // through the ref parameter. A non-null dest, as passed by MoveCollection, is reused.
            // Every field assigned below is overwritten, while fields not assigned here keep their
            // previous values.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr();
            }

            // replace and dest name the same object, and that object is also the return value.
            DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr replace = dest;
            // 番号
            replace.AbbrNo = source.AbbrNo;
            // 名称
            replace.Name = source.Name;
            // 検索キー(インデックス)
            replace.SearchKey = source.SearchKey;
            // よく使う
            replace.IsWellUse = source.IsWellUse;
            // 参照追加情報
            replace.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is replaced by a new object on every call rather than copied. The
            // licence type is always "Level" and the group is always "0"; only the level comes
            // from the source. The other nested objects, such as SendConfiguration,
            // FaxConfiguration and their parts, are not created here. They must already exist on
            // both source and dest, or these assignments throw a NullReferenceException.
            replace.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CReferLicence();
            // 参照ライセンス種別
            replace.ReferLicence.UseReferLicence = "Level";
            // 参照を定可能なユーザグループのレベル
            replace.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            // グループ
            replace.ReferLicence.ReferGroupNo = "0";

            // 宛先の送信先グループ
            replace.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            // 通知設定
            replace.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            // Only ToInfo is carried over from the notification e-mail settings.
            replace.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            // Eメール情報
            replace.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            replace.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            // 宛先タイプ
            replace.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // 宛先情報
            replace.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            // SMB and WebDAV address fields are still copied below. The collection methods, not
            // this method, are what skip entries sending by those modes.
            replace.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // FTP サーバー
            replace.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            replace.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            replace.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            replace.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            replace.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            replace.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            replace.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            // All FTP server settings, including the password, are assigned as plain values from
            // the source.
            replace.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            // Smb
            replace.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            replace.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            replace.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            // The SMB host, credentials and folder are copied regardless of the entry's send mode.
            replace.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            // Box
            replace.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            replace.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            // Fax
            replace.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            // Ifax
            replace.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            // SIP Fax
            replace.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            // IP-Address Fax
            replace.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            replace.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            // WebDAV
            replace.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            replace.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            replace.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            replace.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            replace.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            replace.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            // The WebDAV fields are copied in full, including the password, even though entries
            // sending by WebDAV are kept out of CreateCollection and MoveCollection.
            replace.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // 送信先の短縮番号
            replace.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            // 送信先のグループ短縮番号
            replace.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            // S/Mime
            replace.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            replace.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;

            replace.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            replace.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            // The S/MIME certificate size and data are assigned as separate values.
            replace.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // FAX通信設定
            // ネットワークFAX機種
            replace.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            // FAX共通情報
            //
            // FAXの有無
            replace.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            // 回線
            replace.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            // Line is copied as is for every value. The Equals calls below throw if Line is null.
            // CommLine.CommLine is written only for Line3 and Line4. For any other line, a reused
            // dest keeps its earlier CommLine.CommLine and a new dest keeps its initial value.
            replace.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            // 2012/03/26 DRANENEX ADD START
            // ３回線認証対応FAX
            if ((source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3")) ||
                (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4")))
            {
                // When the source line is Line3 or Line4, the destination
                // CommLine becomes "None".
                replace.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None";
            }
            // 2012/03/26 DRANENEX ADD END
            // 海外送信
            replace.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            // ECM OFF
            replace.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            // V34モデム
            replace.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            // 同Fax機内代
            replace.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            // Side is copied even when Enable is false.
            replace.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            // 原稿枚数
            replace.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            // 送信原稿確認チェック
            replace.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            // FAX送信情報
            //
            // 一斉/そくFax
            replace.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            // パスワード送信
            replace.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            // ポーリング送信
            replace.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            // F-Code送信
            replace.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            // 契約者名
            replace.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            // 時刻指定
            replace.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            replace.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            // Hour and minute are copied even when the timer is disabled.
            replace.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            // 送受信 個別送信
            replace.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            replace.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            // Ifax
            // IFAX
            replace.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            // 解像度
            replace.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            // V719 holds each resolution capability as a string, while V322 holds it as a boolean.
            // Each value passes through ChengeBoolean, so an empty string becomes false and any
            // text other than a boolean word makes the conversion throw.
            replace.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            replace.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            replace.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            replace.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            // 原稿幅
            replace.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            // The paper width capabilities are already booleans and are copied without conversion.
            replace.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            replace.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            // 圧縮符号
            replace.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            replace.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            replace.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            replace.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // EditFlag is set last and replaces whatever flag a reused dest carried.
            replace.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

        /// <summary>
        /// true か false を取得する。
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns>戻り値としてBool値を返します。</returns>
        private static Boolean ChengeBoolean(string strParam)
        {
            // An empty string is mapped to false here because Convert.ToBoolean throws a
            // FormatException for it. A null string reaches Convert.ToBoolean, which returns false
            // for null.
            if (strParam == "")
            {
                return false;
            }
            else
            {
                // Convert.ToBoolean accepts "True" or "False" in any letter case and with
                // surrounding white space. Anything else, such as "1" or "yes", throws a
                // FormatException.
                return System.Convert.ToBoolean(strParam);
            }
        }

        #endregion

        // 2013/07/09 DRANENEX ADD START FAX対応で追加
        //
        
        /// <summary>
        /// 変換(コレクション)
        /// </summary>
        /// <param name="sourceList">変換元クラスコレクション</param>
        /// <returns>変換先クラスコレクション（コレクション）</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection Convert(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {

            // Unlike CreateCollection, every source entry is kept, including SMB and WebDAV ones.
            // Each is converted by reflection rather than through ConvertItem's explicit steps.
            DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection ret_clist = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr item in sourceList)
            {
                // コレクション毎に作成する
                ret_clist.Add(Convert(item));
            }
            // The output count always equals the source count.
            return ret_clist;
        }

        /// <summary>
        /// 変換(単体)
        /// </summary>
        /// <param name="source">変換元クラス</param>
        /// <returns>変換先クラス（単体）</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr Convert(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source)
        {

            DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr ret_source = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr();
            // SetDefault(true) runs before the transfer, so any member the transfer writes
            // overrides its default.
            ret_source.SetDefault(true);
            // Transfer takes its target as a ref object. The method returns ret_source, so it
            // relies on Transfer filling this same instance rather than storing a new one in
            // ret_item.
            object ret_item = ret_source;
            // The transfer runs with the FieldToProp copy mode. EditFlag is assigned after it, so
            // the transferred value is always replaced by the GetEditFlag result.
            CTransferByReflection.Transfer(source, ref ret_item, CTransferByReflection.CopyMethod.FieldToProp);

            // 2020/09/03 DRANENEX ADD START
            //
            //    V3.22 送信機能ﾊﾟｯｹｰｼﾞ対応：機器情報変換（短縮先）
            //
            // 
            ret_source.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // 2020/09/03 DRANENEX ADD END

            return ret_source;
        }
        // 2013/07/09 DRANENEX ADD END

    }
}
