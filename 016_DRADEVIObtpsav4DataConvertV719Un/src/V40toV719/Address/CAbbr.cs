// Written from the V40toV79 copy of this class in DataConvertV79 (020), read as V7.19.
using System;

using DataObjectV40Device = DRADEVIO.bt.psa.v4.DataObjectV40.Device;
using DataObjectV719Device = DRADEVIO.bt.psa.v4.DataObjectV719.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V40toV719.Address
{
    /// <summary>
    /// Converts V40 address-book entries into V719 entries. Entries whose send mode reports
    /// NotRegistered are skipped. The converted entries go either into a new collection or into
    /// chosen existing slots of a V719 collection.
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 「V40CAbbrCollectionオブジェクト」から「V719CAbbrCollectionオブジェクト」を作成する
        /// </summary>
        /// <param name="sourceList">変換元CAbbrCollectionオブジェクト</param>
        /// <returns>作成したCAbbrCollectionオブジェクト</returns>
        public static DataObjectV719Device.Address.CAbbrCollection CreateCollection(DataObjectV40Device.Address.CAbbrCollection sourceList)
        {
            // The result starts empty, and skipped entries leave no gap, so a result's position
            // can differ from its source position. Example: a source of NotRegistered, fax, email
            // gives two results, with the fax entry at position 0.
            var destList = new DataObjectV719Device.Address.CAbbrCollection();

            foreach (DataObjectV40Device.Address.CAbbr abbrItem in sourceList)
            {
                // A fresh null ref for each entry makes ConvertItem allocate a new V719 entry
                // every time.
                DataObjectV719Device.Address.CAbbr destItem = null;
                //イニシャル対象外SendModeの場合は変換しない
                if (IsEnableSendMode(abbrItem))
                {
                    destList.Add(ConvertItem(abbrItem, ref destItem));
                }
            }
            return destList;
        }

        /// <summary>
        /// CAbbrCollectionオブジェクトを変換する
        /// </summary>
        /// <param name="sourceList">変換元CAbbrCollectionオブジェクト</param>
        /// <param name="destList">変換先CAbbrCollectionオブジェクト</param>
        /// <param name="intStartIndex">整合性チェック対象開始位置</param>
        /// <returns></returns>
        public static int MoveCollection(DataObjectV40Device.Address.CAbbrCollection sourceList, ref DataObjectV719Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            //move間で追加されたオブジェクトのindex
            int[] targetIndex = null;
            //move間で追加されたオブジェクトの数
            int moveAddCnt = 0;
            //変換したオブジェクトの数
            int convertCnt = 0;

            // A local alias of the ref collection. Slot objects are changed in place, and the
            // collection reference itself is never replaced.
            DataObjectV719Device.Address.CAbbrCollection destCollection = destList;
            // Work is done only when at least one entry lies from the start index onward. With
            // start 4 and 5 entries, 4 <= 4 runs; with start 5 and 5 entries, 5 <= 4 skips and 0 is
            // returned.
            if (intStartIndex <= destCollection.Count - 1)
            {
                //move間で追加されたオブジェクトのindex格納
                for (int i = intStartIndex; i <= destCollection.Count - 1; i++)
                {
                    DataObjectV719Device.Address.CAbbr objWork = destCollection[i];
                    // Only slots flagged Edited or Modified become targets. Every other flag falls
                    // through the switch, which has no default case.
                    switch (objWork.EditFlag)
                    {
                        //Edited or GroupDeleted
                        case DataObjectV719Device.Common.CEnumDefine.EEditFlag.Edited:
                        case DataObjectV719Device.Common.CEnumDefine.EEditFlag.Modified:
                            // The index array grows by one per match: a new array one element
                            // longer is made and the old contents are copied in. The old array
                            // always has moveAddCnt elements, so Math.Min gives that length.
                            // Example: after matches at 2 and 5, a third match at 7 gives {2, 5,
                            // 7}.
                            int[] bufIndex = targetIndex;
                            targetIndex = new int[moveAddCnt + 1];
                            if (bufIndex != null) { Array.Copy(bufIndex, targetIndex, Math.Min(moveAddCnt + 1, bufIndex.Length)); }
                            targetIndex[moveAddCnt] = i;
                            moveAddCnt += 1;
                            break;
                    }
                }

                // With no target slots the source is not scanned and 0 is returned.
                if (moveAddCnt > 0)
                {
                    //変換元オブジェクトから値を変換してMove間で追加したオブジェクトへ設定
                    foreach (DataObjectV40Device.Address.CAbbr abbrItem in sourceList)
                    {
                        // This check comes before the flag test, so the loop ends as soon as every
                        // target slot is filled.
                        if (convertCnt >= moveAddCnt) break;
                        // Source entries flagged Registered, Appended or Deleted qualify. Other
                        // flags fall through the switch and use no slot.
                        switch (abbrItem.EditFlag)
                        {
                            //EditFlagがNone or Added or Deleted場合→変換する
                            case DataObjectV40Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV40Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV40Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // Matching source entries beyond the number of targets are not
                                // converted; the loop stops when the targets run out.
                                if (IsEnableSendMode(abbrItem))
                                {
                                    // The slot object is not null, so ConvertItem writes into it
                                    // in place and the collection keeps the same object at that
                                    // position.
                                    var destItem = destCollection[targetIndex[convertCnt]];
                                    ConvertItem(abbrItem, ref destItem);
                                    convertCnt += 1;
                                }
                                break;
                        }
                    }
                }
            }

            // The number of slots filled, from 0 up to the number of target slots.
            return convertCnt;
        }

        //電源On時のイニシャル対象外SendModeの確認
        private static bool IsEnableSendMode(DataObjectV40Device.Address.CAbbr source)
        {
            // Only NotRegistered rejects an entry, and every other send mode passes. Both
            // CreateCollection and MoveCollection filter through this check.
            DataObjectV40Device.Common.CEnumDefine.SendModeType objSendMode = source.WhatIsMySendMode();
            switch (objSendMode)
            {
                case DataObjectV40Device.Common.CEnumDefine.SendModeType.NotRegistered:
                    return false;
                default:
                    return true;
            }
        }
        /// <summary>
        /// アドレス帳情報/簡易情報/背景・本文・ヘッダー・フッター登録の変換処理
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DataObjectV719Device.Address.CAbbr ConvertItem(
            DataObjectV40Device.Address.CAbbr source, ref DataObjectV719Device.Address.CAbbr dest)
        {
            //変換先がNULLだったら生成する
            if (dest == null) { dest = new DataObjectV719Device.Address.CAbbr(); }

            //アドレス帳番号
            dest.AbbrNo = source.AbbrNo;
            //名称
            dest.Name = source.Name;

            //ソートキー
            dest.SearchKey = source.SearchKey;

            //ワンタッチとして使用
            dest.IsWellUse = source.IsWellUse;

            //通信設定利用設定
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            //参照権限利用設定
            dest.ReferLicence = new DataObjectV719Device.Address.Parameter.CReferLicence();
            // The refer licence object is always replaced. Its use mode is fixed to "Level" and
            // its group number to "0", and only the possible level comes from the source.
            dest.ReferLicence.UseReferLicence = "Level";

            //参照権限
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;                                 //参照可能レベル
            dest.ReferLicence.ReferGroupNo = "0";

            //送信設定
            var destSendConfig = dest.SendConfiguration;

            //登録種別
            destSendConfig.SendGroup = source.SendConfiguration.SendGroup;

            //送信完了報告
            var destNotificationMode = destSendConfig.NotificationMode;
            // The send configuration sub-objects are not replaced. Their fields are overwritten on
            // whatever objects dest already holds, so in a reused slot any field not assigned here
            // keeps its earlier value.
            destNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;//送信完了報告/送信有無
            destNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;//送信完了報告/E-mail/宛先情報

            //E-mail件名/本文
            var destEmailInfo = destSendConfig.EmailInfo;
            destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;                          //E-mail件名/本文/件名使用
            destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;                        //E-mail件名/本文/本文使用

            //送信先種別
            destSendConfig.TargetAddressType = source.SendConfiguration.TargetAddressType;

            //送信先情報
            var destAddressInfo = destSendConfig.AddressInfo;
            // The send mode is copied as it is. The NotRegistered filter is applied by the
            // callers, not by this method.
            destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;//送信モード

            //通信モード/E-mail
            destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;//宛先情報

            //通信モード/FTPサーバー
            var destFtpServerMode = destAddressInfo.FtpServerMode;
            // FTP settings, including user and password, are copied field by field without
            // conversion.
            destFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;                           //ユーザー名
            destFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;               //パスワード
            destFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;                   //フォルダー
            destFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;                         //アドレス
            destFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;                      //ポート番号
            destFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;                    //プロキシ経由
            destFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;            //匿名
            destFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;      //パッシブ▼オン▼オフ

            //通信モード/SMBサーバー
            var destSmbMode = destAddressInfo.SmbMode;
            // SMB host, user, password and folder are copied the same way.
            destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;                               //ホスト 
            destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;                               //ユーザー名
            destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;                   //パスワード
            destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;                       //フォルダー

            //通信モード/BOX
            var destBoxMode = destAddressInfo.BoxMode;
            destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;                                     //ボックス名
            destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;                                    //BOX ID
            // The fax phone number is set on FaxMode, even though it sits next to the box fields.
            destAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;                //Fax/電話番号

            //通信モード/FaxWeb
            destAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;                    //宛先情報

            //通信モード/SIP-Fax
            destAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;          //電話番号

            //通信モード/IP-FAX
            var destIPAddressFaxMode = destAddressInfo.IPAddressFaxMode;
            // IP fax takes only host and port from the source.
            destIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            //通信モード/WebDAV
            var destWebDavMode = destAddressInfo.WebDavMode;
            // All seven WebDAV fields are copied one for one.
            destWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;                           //アドレス
            destWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;                    //フォルダー
            destWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;                    //プロキシ経由
            destWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;                         //SSL有効
            destWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;                      //パスワード
            destWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;                   //ポート番号
            destWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;                          //ユーザー名

            // Address-book and group numbers are copied without remapping.
            destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;                      //アドレス帳番号
            destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;                  //グループアドレス帳番号

            //通信モード/S/MIME
            destAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;         //S/MIME宛先番号
            // The S/MIME certificate size and data are copied as separate fields, with no check
            // between them.
            destAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;     //S/MIMEアドレス種別
            destAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;     //証明書サイズ
            destAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;     //証明書データ
            // SmimeData is assigned as one value rather than field by field.
            destAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            //Fax通信設定
            var destFaxConfiguration = dest.FaxConfiguration;

            //ネットワークFaxモード
            destFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;                               //モデル名

            //Faxモード共通設定
            var destFaxCommonMode = destFaxConfiguration.FaxCommonMode;
            // The fax common mode values are copied onto the existing FaxCommonMode object and its
            // CommLine and InOutSide children.
            destFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;              //モード種別
            //送信回線
            var destCommLine = destFaxCommonMode.CommLine;
            destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;               //自動選択
            destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;                   //回線
            destFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;                  //海外
            destFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;                    //ECM OFF
            destFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;             //V.34 Modem OFF

            //内外線指定
            var destInOutSide = destFaxCommonMode.InOutSide;
            destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;                   //使用
            destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;                     //内外線指定
            destFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;        //原稿枚数
            destFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;                     //プリチェック（ジョブレジスト時のみ）

            //Fax送信機能モード
            var destFaxSendMode = destFaxConfiguration.FaxSendMode;
            // The fax send flags are copied unchanged.
            destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;         //即時送信
            destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;        //パスワード送信
            destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;         //ポーリング送信
            destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;                  //F/Code伝送
            destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;                   //ｉＤ送信

            //タイマー
            var destTimer = destFaxSendMode.Timer;
            destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;                           //実行有無
            var destTimeAccessValue = destTimer.TimeAccessValue;
            // The timer hour and minute are copied separately, with no range check.
            destTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;        //時
            destTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;      //分

            // The SUB and PWD values are copied unchanged alongside the password-send flag.
            destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;                     //パスワード送信SUB
            destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;                     //パスワード送信PWD

            //Faxweb設定
            var destCapability = destFaxConfiguration.IfaxMode.Capability;
            //機能設定
            destCapability.IsIfaxCapability = DataConvertV719.UnityToUnity.V40toV719.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability);                  //Faxweb機能

            //解像度設定
            var destResolutionCapability = destCapability.ResolutionCapability;
            // The five resolution values go through CCommon.ChengeBoolean from the V40-to-V719
            // common class. The paper width and compression values below are assigned directly,
            // without that helper.
            destResolutionCapability.IsResol200_100 = DataConvertV719.UnityToUnity.V40toV719.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destResolutionCapability.IsResol200_200 = DataConvertV719.UnityToUnity.V40toV719.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destResolutionCapability.IsResol300_300 = DataConvertV719.UnityToUnity.V40toV719.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destResolutionCapability.IsResol400_400 = DataConvertV719.UnityToUnity.V40toV719.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destResolutionCapability.IsResol600_600 = DataConvertV719.UnityToUnity.V40toV719.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);//Faxweb機能_解像度設定

            //用紙設定
            var destPaperCapability = destCapability.PaperCapability;
            // The three original-width flags are copied unchanged.
            destPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;                //原稿幅1
            destPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;                //原稿幅2
            destPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;                //原稿幅3

            //画像圧縮
            var destCompression = destCapability.Compression;
            // The MH, MR, MMR and JBIG flags are copied unchanged.
            destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;            //MH圧縮
            destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;            //MR圧縮
            destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;           //MMR圧縮
            destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            //処理状態
            dest.EditFlag = DataConvertV719.UnityToUnity.V40toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            // The edit flag is mapped through CCommon.GetEditFlag as the last step. The same dest
            // reference, whether new or reused, is returned.
            return dest;
        }

        
    }
}
