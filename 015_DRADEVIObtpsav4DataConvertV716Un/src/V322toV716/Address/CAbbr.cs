/*
 * Converts V3.2.2 abbreviation entries into V7.1.6 ones. CreateCollection builds a fresh
 * collection from the source entries whose send mode passes IsEnableSendMode. MoveCollection
 * instead overwrites existing destination entries flagged Modified, starting at a given index.
 * Both use ConvertItem, which copies field by field into the nested sub-objects of the target in
 * place. It fixes the reading-permission pattern to "Level" with group "0", turns the string
 * resolution flags into booleans with CCommon.ChengeBoolean, and maps the edit flag with
 * CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.Parameter;
using V322DataDO = DRADEVIO.bt.psa.v4.DataObjectV322;
using V322EnumDefine = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine;
using V341DataDO = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V322toV716.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V322toV716.Address
{
    /// <summary>
    /// 短縮クラス
    /// </summary>
    public class CAbbr
    {
        #region "投げられたListの全要素に対して、include/excludeフィルタをかける"

        /// <summary>
        /// 投げられたリストからフィルタ条件に合致する短縮コレクションを作成し返却します
        /// </summary>
        /// <param name="sourceList">コンバートを行う短縮クラスのリスト</param>
        /// <returns>条件に合致した短縮クラス</returns>
        public static CAbbrCollection CreateCollection(V341DataDO.CAbbrCollection sourceList)
        {

            // The result is always a new collection. Entries rejected by the send-mode check are
            // dropped and the rest keep their source order. sourceList must not be null, because
            // the foreach enumerates it directly.
            CAbbrCollection objDestListItem = new CAbbrCollection();
            foreach (V341DataDO.CAbbr objFromListItem in sourceList)
            {
                // Declared inside the loop, so it is null on every pass and ConvertItem allocates
                // a new target for each entry. Without the reset, the same object would be
                // overwritten and added again for every entry.
                DataObjectV716.Device.Address.CAbbr objToListItem = null;
                //短縮クラス更新処理
                if (IsEnableSendMode(objFromListItem))
                {
                    // ConvertItem returns the object it filled, which here is the newly created
                    // one.
                    objDestListItem.Add(ConvertItem(objFromListItem, ref objToListItem));
                }
            }

            return objDestListItem;
        }

        /// <summary>
        /// 投げられたリストからフィルタ条件に合致する短縮を変換先コレクションの既存項目へコンバートします
        /// </summary>
        /// <param name="sourceList">コンバートを行う短縮クラスコレクション</param>
        /// <param name="destList">コンバート先の短縮クラスコレクション</param>
        /// <param name="intStartIndex">コンバート開始位置</param>
        /// <returns>コンバート件数</returns>
        public static int MoveCollection(V341DataDO.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {

            // Holds the destination positions chosen for overwriting. It starts null, and
            // Array.Resize on a null array creates one of the requested length, so the array grows
            // by one per match.
            int[] intIndexs = null;
            int intTempCnt = 0;
            // Counts source entries written so far. It also serves as the index into intIndexs of
            // the next free slot and is the return value.
            int intConvCnt = 0;
            // With a start index past the last position nothing is moved and 0 is returned.
            if (intStartIndex <= destList.Count - 1)
            {
                //変更対象の選出
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Only destination items flagged Modified are chosen. For example, with five
                    // items, start index 1 and items 2 and 4 Modified, intIndexs becomes {2, 4}
                    // and intTempCnt 2.
                    CEnumDefine.EEditFlag objEditFlag = destList[i].EditFlag;
                    if (objEditFlag == CEnumDefine.EEditFlag.Modified || objEditFlag == CEnumDefine.EEditFlag.Modified)
                    {
                        intTempCnt += 1;
                        Array.Resize(ref intIndexs, intTempCnt);
                        intIndexs[intTempCnt - 1] = i;
                    }
                }

                // Source entries are written over the selected target items in turn, one per
                // accepted entry; intConvCnt is the next slot to use. If there are more accepted
                // entries than selected slots the extra entries are not moved.
                if (intTempCnt > 0)
                {

                    // Source entries flagged Registered, Appended or Deleted can be moved, while
                    // Modified ones fall to default and are skipped. Continuing the example, with
                    // three accepted source entries, the first goes to item 2, the second to item
                    // 4, the third is not moved, and 2 is returned.
                    foreach (V341DataDO.CAbbr objFromListItem in sourceList)
                    {
                        switch (objFromListItem.EditFlag)
                        {
                            case V322EnumDefine.EEditFlag.Registered:
                            case V322EnumDefine.EEditFlag.Appended:
                            case V322EnumDefine.EEditFlag.Deleted:
                                if (intConvCnt < intTempCnt && IsEnableSendMode(objFromListItem))
                                {
                                    // The existing destination object is fetched and passed by
                                    // reference, so ConvertItem overwrites it in place. Its
                                    // EditFlag is replaced by the one mapped from the source
                                    // entry.
                                    DataObjectV716.Device.Address.CAbbr objToListItem = destList[intIndexs[intConvCnt]];
                                    ConvertItem(objFromListItem, ref objToListItem);
                                    intConvCnt += 1;
                                }
                                break;
                            default:
                                break;
                        }
                    }
                }
            }

            // Zero when the start index is out of range, when no item is flagged Modified, or when
            // no source entry is accepted.
            return intConvCnt;
        }

        /// <summary>
        /// 送信機モードが有効かどうかを返却します。
        /// </summary>
        /// <param name="source">判定対象</param>
        /// <returns>送信機モードが有効かどうか</returns>
        private static bool IsEnableSendMode(V341DataDO.CAbbr source)
        {
            // ScanSnap登録時以外は対象とする
            V322EnumDefine.SendModeType enumSendModeType = source.WhatIsMySendMode();
            // Only NotRegistered is rejected. Every other value, including any value added to the
            // enum later, counts as enabled.
            switch (enumSendModeType)
            {
                case V322EnumDefine.SendModeType.NotRegistered:
                    //送信機モード不正
                    return false;
                default:
                    return true;
            }
        }

        #endregion

        #region "項目のコンバート"
        /// <summary>
        /// 項目のコンバートを行います
        /// </summary>
        /// <param name="source">変換対象</param>
        /// <param name="dest">変換先</param>
        public static DataObjectV716.Device.Address.CAbbr ConvertItem(V341DataDO.CAbbr source, ref DataObjectV716.Device.Address.CAbbr dest)
        {
            // A null target gets a new object. Otherwise the given object is updated in place,
            // which MoveCollection relies on to rewrite items already in its collection.
            if (dest == null)
            {
                dest = new DataObjectV716.Device.Address.CAbbr();
            }

            // Only an alias of dest, so the writes below go to the object that is returned.
            DataObjectV716.Device.Address.CAbbr objDest = dest;
            objDest.AbbrNo = source.AbbrNo;                                                                             //短縮No
            objDest.Name = source.Name;                                                                                 //名称
            objDest.SearchKey = source.SearchKey;                                                                       //フリガナ
            objDest.IsWellUse = source.IsWellUse;                                                                       //よく使うリストへ登録状態
            objDest.EnableCommunicationSetting = source.EnableCommunicationSetting;                                     //通信設定の有効化をオンにする対象の送信機モードを判定する

            // ReferLicence is always replaced with a new object, so any values it held on an
            // existing target are discarded. Only the permitted level comes from the source; the
            // pattern and group number are fixed.
            objDest.ReferLicence = new CReferLicence();                                                                 //閲覧範囲（レベル） ※V4.1.0新規追加
            objDest.ReferLicence.UseReferLicence = "Level";                                                             //使用する閲覧条件パターン
            objDest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;                          //閲覧可能レベル
            objDest.ReferLicence.ReferGroupNo = "0";                                                                    //閲覧可能グループNo（新規登録時は0が入る）
            // This sub-object and the ones below are read from the target and filled in place, not
            // created here, so they must already exist on dest. Their source counterparts are
            // likewise dereferenced without null checks.
            CSendConfiguration objSendConfigDest = objDest.SendConfiguration;                                           //送信先
            objSendConfigDest.SendGroup = source.SendConfiguration.SendGroup;                                           //宛先グループ
            CNotificationMode objNotiModeDest = objSendConfigDest.NotificationMode;                                     //通知モード
            objNotiModeDest.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;                 //通知モードオプション
            objNotiModeDest.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;             //メール通知先
            CEmailInfo objEmailInfoDest = objSendConfigDest.EmailInfo;                                                  //メール情報
            objEmailInfoDest.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;                                 //件名登録番号
            objEmailInfoDest.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;                               //本文登録番号
            objSendConfigDest.TargetAddressType = source.SendConfiguration.TargetAddressType;                          //送信先種別
            CAddressInfo objAddressDest = objSendConfigDest.AddressInfo;                                                //送信先情報
            objAddressDest.SendMode = source.SendConfiguration.AddressInfo.SendMode;                                    //送信先種別
            objAddressDest.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;                   //E-mail:宛先
            CFtpServerMode objFtpDest = objAddressDest.FtpServerMode;                                                   //FTPサーバ情報
            objFtpDest.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;                                 //ユーザ名
            objFtpDest.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;                         //パスワード
            objFtpDest.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;                             //送信フォルダ
            objFtpDest.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;                           //アドレス
            objFtpDest.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;                             //ポート番号
            objFtpDest.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;                           //プロキシ使用
            objFtpDest.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;                   //匿名者
            objFtpDest.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;                       //パッシブモード
            CSmbMode objSmbDest = objAddressDest.SmbMode;                                                               //SMBサーバ情報
            objSmbDest.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;                                       //ホスト
            objSmbDest.User = source.SendConfiguration.AddressInfo.SmbMode.User;                                       //ユーザ名
            objSmbDest.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;                               //パスワード
            objSmbDest.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;                                   //送信フォルダ
            CBoxMode objBoxDest = objAddressDest.BoxMode;                                                               //BOXパラメーター情報
            objBoxDest.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;                                       //ボックス名称
            objBoxDest.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;                                     //ボックスID
            objAddressDest.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;             //ファクス番号
            objAddressDest.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;                     //イメージファクス番号
            objAddressDest.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;       //IP FaxアドレスFAX番号
            CIPAddressFaxMode objIpFaxDest = objAddressDest.IPAddressFaxMode;                                           //IP Faxアドレスホスト情報
            objIpFaxDest.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;                            //ホスト
            objIpFaxDest.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;                        //ポート番号
            CWebDavMode objWebDavDest = objAddressDest.WebDavMode;                                                      //WebDAV URL
            objWebDavDest.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;                           //WebDAV URL
            objWebDavDest.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;                             //フォルダ名
            objWebDavDest.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;                           //Proxy
            objWebDavDest.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;                               //SSLを使用
            objWebDavDest.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;                         //ユーザパスワード
            objWebDavDest.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;                             //ポート番号
            objWebDavDest.User = source.SendConfiguration.AddressInfo.WebDavMode.User;                                 //ユーザ名
            objAddressDest.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;                                       //短縮No
            objAddressDest.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;                             //所属グループ短縮No（グループ以外で0）
            objAddressDest.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;       //アドレス(所属する両方のグループのうちoffが所属している)
            objAddressDest.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;   //送信先種別(設定なし、宛先グループ、宛先、通知モード)
            objAddressDest.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;         //証明書のデータバイト
            objAddressDest.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;         //証明書のデータ
            objAddressDest.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;                                 //証明書のデータ有無）
            CFaxConfiguration objFaxConfigDest = objDest.FaxConfiguration;                                              //Fax機能
            objFaxConfigDest.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;                      //対ネットワークファクスモード（機種名）
            CFaxCommonMode objFaxCommonDest = objFaxConfigDest.FaxCommonMode;                                           //共通モード
            objFaxCommonDest.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;                       //ファクスカバレッジ
            CCommLine objCommDest = objFaxCommonDest.CommLine;                                                          //通信回線指定
            objCommDest.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;                        //Auto設定
            objCommDest.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;                                    //Line設定
            objFaxCommonDest.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;                            //海外モード
            objFaxCommonDest.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;                                //ECM OFF
            objFaxCommonDest.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;                      //V.34モデムOFF
            CInOutSide objInOutSideDest = objFaxCommonDest.InOutSide;                                                   //内外線指定
            objInOutSideDest.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;                          //割り込み設定
            objInOutSideDest.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;                              //割り込み設定外線番号
            objFaxCommonDest.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;                //原稿枚数
            objFaxCommonDest.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;                                  //宛先確認
            CFaxSendMode objFaxSendDest = objFaxConfigDest.FaxSendMode;                                                 //送信モード
            objFaxSendDest.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;                              //モニタースピーカー出力及びダイヤル起動なし
            objFaxSendDest.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;                        //パスワード送信
            objFaxSendDest.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;                          //パスワードポーリング送信
            objFaxSendDest.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;                                      //Fコード送信
            objFaxSendDest.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;                                        //ID送信
            CTimer objTimerDest = objFaxSendDest.Timer;                                                                 //時間指定送信
            objTimerDest.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;                                //有効
            CTimeAccessValue objTimeDest = objTimerDest.TimeAccessValue;                                                //指定時刻
            objTimeDest.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;                         //時
            objTimeDest.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;                     //分
            objFaxSendDest.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;                                          //送信者扱い番号
            objFaxSendDest.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;                                          //パスワード送信暗証番号
            CCapability objIpFaxCapaDest = objFaxConfigDest.IfaxMode.Capability;                                        //可能機能
            // The source holds this capability as a string, and ChengeBoolean returns false for an
            // empty string. A string other than a recognised boolean text raises an exception from
            // Convert.ToBoolean.
            objIpFaxCapaDest.IsIfaxCapability = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability);       //IP FAX機能(平文のみ)
            CResolutionCapability objResCapaDest = objIpFaxCapaDest.ResolutionCapability;                              //解像度
            // The resolution flags are strings in the source and are converted one by one with the
            // same rules as the capability flag above.
            objResCapaDest.IsResol200_100 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);          //200×100
            objResCapaDest.IsResol200_200 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);          //200×200
            objResCapaDest.IsResol300_300 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);          //300×300
            objResCapaDest.IsResol400_400 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);          //400×400
            objResCapaDest.IsResol600_600 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);          //600×600
            CPaperCapability objPaperCapaDest = objIpFaxCapaDest.PaperCapability;                                       //原稿サイズ
            // Paper and compression flags are already booleans in the source, so they are copied
            // without conversion.
            objPaperCapaDest.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;                                   //A3
            objPaperCapaDest.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;                                   //A4/B4/A5
            objPaperCapaDest.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;                                   //B5
            CCompression objPaperCompDest = objIpFaxCapaDest.Compression;                                               //圧縮方式
            objPaperCompDest.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;                                                                     //MH
            objPaperCompDest.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;                                                                     //MR
            objPaperCompDest.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;                                                                   //MMR
            objPaperCompDest.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;                                                                 //JBIG
            // Edit-flag values outside the four known ones are mapped to Deleted by GetEditFlag.
            objDest.EditFlag = CCommon.GetEditFlag(source.EditFlag);


            // Returns the same object that is stored back into the caller's ref argument.
            return dest;
        }
        #endregion
    }
}
