/*
 * Converts V7.11 address-book entries into V4.1 entries by two routes that share the same filter
 * and per-entry copy. CreateCollection builds a new list, keeping only entries that
 * IsEnableSendMode accepts and creating each V4.1 entry through ConvertItem. MoveCollection
 * instead rewrites existing V4.1 entries in place: from a start index it finds the entries flagged
 * Appended or Modified, then fills them in order from qualifying source entries, again through
 * ConvertItem. ConvertItem copies the entry field by field and uses ChengeBoolean to turn text
 * resolution flags into booleans. The two Convert overloads are a separate reflection-based route
 * that copies every entry with no send-mode filter.
 */
using System;

using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV41.Common;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

using DataObjectV711 = DRADEVIO.bt.psa.v4.DataObjectV711;
using DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV41.Address
{
    /// <summary>
    /// V711 → V41 変換クラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// CAbbrCollectionを作成します。
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換先</returns>
        public static DataObjectV41.Device.Address.CAbbrCollection CreateCollection(DataObjectV711.Device.Address.CAbbrCollection sourceList)
        {
            DataObjectV41.Device.Address.CAbbrCollection destList = new DataObjectV41.Device.Address.CAbbrCollection();
            // A null sourceList throws in the foreach. Entries rejected by IsEnableSendMode are
            // dropped, so the result can be shorter than the source and positions need not line up
            // with it.
            foreach (DataObjectV711.Device.Address.CAbbr source in sourceList)
            {
                // A null dest makes ConvertItem create a fresh V4.1 entry for each accepted
                // source.
                DataObjectV41.Device.Address.CAbbr dest = null;
                // アプリ>宅内かどうかチェックする
                if (IsEnableSendMode(source))
                {
                    destList.Add(ConvertItem(source, ref dest));
                }
            }
            return destList;
        }

        /// <summary>
        /// CAbbrCollectionにて変更分のみコピー
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <param name="destList">変換先</param>
        /// <param name="intStartIndex">変換先から作成開始INDEX元データ内総数配列数-総数</param>
        /// <returns>変換件数</returns>
        public static int MoveCollection(DataObjectV711.Device.Address.CAbbrCollection sourceList,
            ref DataObjectV41.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // intindex counts the qualifying destination slots and is also the next free position
            // in arrIndexNo.
            int intindex = 0;
            int[] arrIndexNo = null;

            int count = 0;
            // This is an inclusive comparison against the last index. When intStartIndex is beyond
            // the last index, nothing is copied and 0 is returned.
            if (intStartIndex <= destList.Count - 1)
            {
                int i = 0;

                //変更分の件数を取得
                for (i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    if (destList[i].EditFlag == DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended ||
                       destList[i].EditFlag == DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified)
                    {

                        // Array.Resize on a null array allocates a new one, so the array starts
                        // from nothing and grows by one slot per match.
                        Array.Resize(ref arrIndexNo, intindex + 1);
                        arrIndexNo[intindex] = i;
                        intindex += 1;
                    }
                }
                // When no changed slot exists at or after the start index, the source is never
                // read and 0 is returned.
                if (intindex > 0)
                {
                    //変更分を処理
                    foreach (DataObjectV711.Device.Address.CAbbr source in sourceList)
                    {
                        // Stops as soon as every recorded slot has been filled, so count never
                        // exceeds the number of slots.
                        if (count >= intindex) break;
                        // Only source entries whose V7.11 edit flag is Registered, Appended or
                        // Modified are considered. Any other flag, or a send mode rejected below,
                        // skips the entry without using a slot.
                        if (source.EditFlag == DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered ||
                            source.EditFlag == DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended ||
                            source.EditFlag == DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified)
                        {
                            // アプリ>宅内かどうかチェックする
                            if (IsEnableSendMode(source))
                            {
                                // Qualifying sources fill the recorded slots in order: the first
                                // one goes to arrIndexNo[0], the second to arrIndexNo[1], and so
                                // on. Qualifying sources beyond the slots found are not written.
                                DataObjectV41.Device.Address.CAbbr dest = destList[arrIndexNo[count]];
                                // The existing destination object is overwritten in place rather
                                // than replaced, so the list keeps the same entry objects at those
                                // positions.
                                ConvertItem(source, ref dest);
                                count++;
                            }
                        }
                    }
                }
            }
            // The number of slots written. In the example above it is 2 when at least two source
            // entries qualify, and 1 if only one does.
            return count;
        }

        /// <summary>
        /// 変換必要か戻り地で判定
        /// true 変換
        /// false 無し
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        private static bool IsEnableSendMode(DataObjectV711.Device.Address.CAbbr source)
        {
            // Entries whose send mode comes back as None or NotRegistered are treated as having
            // nothing to send and are excluded; every other mode is accepted.
            CEnumDefine.SendModeType emodeType = source.WhatIsMySendMode();
            if ((emodeType == CEnumDefine.SendModeType.None) ||
                (emodeType == CEnumDefine.SendModeType.NotRegistered) ||
                (emodeType == CEnumDefine.SendModeType.NotRegistered))
            {
                return false;
            }
            return true;
        }
        /// <summary>
        /// CAbbr単位でのデータの変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換先</returns>
        public static DataObjectV41.Device.Address.CAbbr ConvertItem(DataObjectV711.Device.Address.CAbbr source, ref DataObjectV41.Device.Address.CAbbr dest)
        {
            //MFPListはNULL処理無いのでここでセット
            if (dest == null)
            {
                // A non-null dest, as MoveCollection passes, is reused and updated in place. Only
                // a null reference gets a new entry, which is also written back through the ref
                // parameter.
                dest = new DataObjectV41.Device.Address.CAbbr();
            }

            DataObjectV41.Device.Address.CAbbr destAbbr = dest;
            destAbbr.AbbrNo = source.AbbrNo;                                                        // 短縮番号
            destAbbr.Name = source.Name;                                                            // 名称
            destAbbr.SearchKey = source.SearchKey;                                                  // 検索キー
            destAbbr.IsWellUse = source.IsWellUse;                                                  // よく使用先チェックフラグ
            destAbbr.EnableCommunicationSetting = source.EnableCommunicationSetting;                // ユーザー機能設定の「通信設定」
            // The reference permission is rebuilt from scratch. Only the permitted level comes
            // from the source; the usage type is fixed to "Level" and the group number to "0", so
            // any group setting in the source is not carried over.
            destAbbr.ReferLicence = new DataObjectV41.Device.Address.Parameter.CReferLicence();     // 参照権限情報
            destAbbr.ReferLicence.UseReferLicence = "Level";                                                  // 参照グループ使用フラグ
            destAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;                // 参照可能レベル
            destAbbr.ReferLicence.ReferGroupNo = "0";                                               // 参照グループ番号

            // 短縮宛先情報
            DataObjectV41.Device.Address.Parameter.CSendConfiguration destSend = destAbbr.SendConfiguration;
            // The nested send, notification, e-mail and address objects are read from dest and
            // filled, never created here. They must already exist on dest, or the assignment
            // throws NullReferenceException.
            destSend.SendGroup = source.SendConfiguration.SendGroup;                                // 短縮グループ

            // 共通情報
            DataObjectV41.Device.Address.Parameter.CNotificationMode destNotif = destSend.NotificationMode;
            destNotif.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;    // 通知メール宛先の共有指定
            destNotif.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            // 送信情報
            DataObjectV41.Device.Address.Parameter.CEmailInfo destInfo = destSend.EmailInfo;
            destInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;                      // No(件名)
            destInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;                   // No(本文)
            // 送信先アドレス情報のデータ変換
            destSend.TargetAddressType = source.SendConfiguration.TargetAddressType;               // 送信先アドレス種類
            DataObjectV41.Device.Address.Parameter.CAddressInfo destAddr = destSend.AddressInfo;
            destAddr.SendMode = source.SendConfiguration.AddressInfo.SendMode;                      // 送信機能
            destAddr.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;      // メール送信(To)
            DataObjectV41.Device.Address.Parameter.CFtpServerMode destFtp = destAddr.FtpServerMode;
            destFtp.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;                 // (FTP送信)ユーザー名
            destFtp.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;         // (FTP送信)パスワード
            destFtp.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;             // (FTP送信)フォルダ
            destFtp.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;           // (FTP送信)アドレス
            destFtp.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;             // (FTP送信)ポート番号
            destFtp.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;           // (FTP送信)プロキシサーバー経由で送信指定
            destFtp.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;   // (FTP送信)匿名を使用フラグ
            destFtp.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;       // (FTP送信)PSVモード指定
            DataObjectV41.Device.Address.Parameter.CSmbMode destSmb = destAddr.SmbMode;
            destSmb.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;                       // (Windows送信)ホスト名
            destSmb.User = source.SendConfiguration.AddressInfo.SmbMode.User;                       // (Windows送信)ユーザー名
            destSmb.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;               // (Windows送信)パスワード
            destSmb.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;                   // (Windows送信)フォルダ
            DataObjectV41.Device.Address.Parameter.CBoxMode destBox = destAddr.BoxMode;
            destBox.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;                       // (BOX送信)登録名
            destBox.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;                     // (BOX送信)ボックス番号
            destAddr.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;         // (FAX送信)ダイヤル
            destAddr.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;                 // (I-FAX送信) To
            destAddr.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;   // (SIP-FAX送信) To
            DataObjectV41.Device.Address.Parameter.CIPAddressFaxMode destIpFax = destAddr.IPAddressFaxMode;
            destIpFax.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;            // (IPアドレスFAX送信)ホスト名
            destIpFax.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;        // (IPアドレスFAX送信)ポート番号
            DataObjectV41.Device.Address.Parameter.CWebDavMode destWebDav = destAddr.WebDavMode;
            destWebDav.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destWebDav.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destWebDav.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destWebDav.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destWebDav.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destWebDav.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destWebDav.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            destAddr.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;                          // CSV/XML設定ファイル読込時使用 
            destAddr.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;                // CSV/XML設定ファイル読込時使用
            destAddr.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;    // CSV/XML設定ファイル読込時使用
            destAddr.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;// CSV/XML設定ファイル読込時使用
            destAddr.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;        // CSV/XML設定ファイル読込時使用
            destAddr.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;        // CSV/XML設定ファイル読込時使用
            // The S/MIME setting values and data are copied as they stand, without checking
            // whether a certificate is present.
            destAddr.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;        // CSV/XML設定ファイル読込時使用


            // FAX情報のデータ変換
            DataObjectV41.Device.Address.Parameter.CFaxConfiguration destFax = destAbbr.FaxConfiguration;
            // ネットワークFAX情報
            destFax.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;            // FAXアドレスを記録した機種
            DataObjectV41.Device.Address.Parameter.CFaxCommonMode destCommon = destFax.FaxCommonMode;
            // 使用可能機能
            destCommon.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;         // FAX機能:使用可能機能
            // 回線名
            DataObjectV41.Device.Address.Parameter.CCommLine destLine = destCommon.CommLine;        // 回線指定
            destLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;        // 回線指定データあり
            destLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;      // 回線選択
            //●回線切替解除モデル対応
            //・Line3,Line4選択時はNoneで登録する
            if ((source.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line3")) ||
                (source.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line4")))
            {
                // When the source line is "Line3" or "Line4", the destination line is registered
                // as "None".
                destLine.CommLine = "None";
            }
            destCommon.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;               // 海外送信設定
            destCommon.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;                   // ECM OFFモード設定
            destCommon.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;         // V.34モデム OFFモード設定
            // 外字
            DataObjectV41.Device.Address.Parameter.CInOutSide destOut = destCommon.InOutSide;
            destOut.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destOut.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            destCommon.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;                // 原稿枚数
            destCommon.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;                     // チェックフラグ

            // ファクス送信情報のデータ変換
            DataObjectV41.Device.Address.Parameter.CFaxSendMode destSendMode = destFax.FaxSendMode;
            destSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;             // 済み登録
            destSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;       // 親展送信指定フラグ   
            destSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;         // ポーリング送信指定フラグ
            destSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;                     // F コード送信指定フラグ
            destSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;                       // 送信ユーザID情報
            DataObjectV41.Device.Address.Parameter.CTimer destTimer = destSendMode.Timer;           // タイマー送信指定フラグ
            destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            DataObjectV41.Device.Address.Parameter.CTimeAccessValue destTime = destTimer.TimeAccessValue;
            destTime.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;         // 時
            destTime.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;     // 分（一致基準を分単位とする）
            destSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;         // ポーリング送信ID
            destSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;         // ポーリング送信パスワード

            // I-FAXのCAbbr CAbbr
            DataObjectV41.Device.Address.Parameter.CCapability destCap = destFax.IfaxMode.Capability;
            destCap.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;    // I-FAX:使用可能機能
            DataObjectV41.Device.Address.Parameter.CResolutionCapability destResol = destCap.ResolutionCapability;
            // The V7.11 resolution flags are strings and the V4.1 ones are booleans, so each goes
            // through ChengeBoolean: "" becomes false, "True" becomes true.
            destResol.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);          // 解像度[200×100]
            destResol.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);          // 解像度[200×200]
            destResol.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);          // 解像度[300×300]
            destResol.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);          // 解像度[400×400]
            destResol.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);          // 解像度[600×600]
            DataObjectV41.Device.Address.Parameter.CPaperCapability destPaper = destCap.PaperCapability;
            destPaper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;      // 読込サイズ[最小 幅：A4 長さ：200mm]
            destPaper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;      // 読込サイズ[自動]
            destPaper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;      // 読込サイズ[最大]
            DataObjectV41.Device.Address.Parameter.CCompression destCompress = destCap.Compression;
            destCompress.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;                       // 圧縮タイプ（MH）
            destCompress.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;                       // 圧縮タイプ（MR）
            destCompress.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;                     // 圧縮タイプ（MMR）
            destCompress.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;                   // 圧縮タイプ（JBIG）

            // 編集フラグ
            destAbbr.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // Returns the same object that was filled, whether it came in through dest or was
            // created above.
            return dest;
        }

        /// <summary>
        /// V41になって変更されたパラメータも同じ値に変更
        /// </summary>
        /// <param name="strParam">変換元</param>
        /// <returns>変換先</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string means "not set" and becomes false instead of reaching
            // Convert.ToBoolean, which would throw on it.
            if (strParam == "")
            {
                return false;
            }
            else
            {
                // Convert.ToBoolean accepts "True" or "False" in any letter case and returns false
                // for null. Any other text, such as "1", throws FormatException.
                return System.Convert.ToBoolean(strParam);
            }
        }

        #region メンテナンス前の変換方法
        /// <summary>
        /// CAbbrListを変換する
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換先</returns>
        public static DataObjectV41.Device.Address.CAbbrCollection Convert(DataObjectV711.Device.Address.CAbbrCollection sourceList)
        {
            DataObjectV41.Device.Address.CAbbrCollection destList = new DataObjectV41.Device.Address.CAbbrCollection();
            // Unlike CreateCollection, this route converts every source entry with no send-mode
            // check, so the output has the same length and order as the input.
            foreach (DataObjectV711.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// CAbbr単位でのデータの変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換先</returns>
        public static DataObjectV41.Device.Address.CAbbr Convert(DataObjectV711.Device.Address.CAbbr source)
        {
            //変数初期化
            DataObjectV41.Device.Address.CAbbr dest = new DataObjectV41.Device.Address.CAbbr();
            // Defaults are applied first, so properties that the reflection copy does not reach
            // keep their default values.
            dest.SetDefault(true);

            object from = dest;
            // The transfer writes into dest through from, which holds the same object reference,
            // using FieldToProp mode.
            CTransferByReflection.Transfer(source, ref from, CTransferByReflection.CopyMethod.FieldToProp);

            // 編集フラグ
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // The edit flag is set after the reflection copy, so the value mapped by
            // CCommon.GetEditFlag is the one returned.
            return dest;
        }
        #endregion
    }
}
