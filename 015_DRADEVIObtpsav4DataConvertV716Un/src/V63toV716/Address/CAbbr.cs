/*
 * Turns V63 address book entries into V716 entries by three routes. CreateCollection keeps only
 * entries whose send mode passes IsEnableSendMode and maps each one through ConvertItem, which
 * copies the fields explicitly. MoveCollection writes converted source entries over existing
 * destination slots flagged Modified or Deleted, pairs them in list order and returns how many
 * were overwritten. Convert maps every entry with no filtering, starting from defaults and copying
 * through reflection. In each route the edit flag is translated separately through
 * CCommon.GetEditFlag.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V63toV716.Common;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V63toV716.Address
{
    public class CAbbr
    {
        #region メンバ
        /// <summary>
        /// アドレス帳情報リストを作成する
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換後リスト</returns>
        public static CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection sourceList)
        {
            // A fresh collection is returned, and entries filtered out leave no gap, so result
            // positions can differ from source positions. An empty source gives an empty
            // collection, and a null source throws at the foreach.
            CAbbrCollection abbrList = new CAbbrCollection();
            // dest is declared inside the loop and reset to null on every pass, so ConvertItem
            // always builds a new V716 object here instead of reusing the previous entry.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr source in sourceList)
            {
                // 変換先
                DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbr dest = null;
                // 送信宛先が対象モード時のみ変換
                if (IsEnableSendMode(source))
                {
                    // 変換
                    abbrList.Add(ConvertItem(source, ref dest));
                }
            }

            return abbrList;
        }

        /// <summary>
        /// editflagの中で2および4のものだけ、変換して、アドレス帳情報リストを作成する
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <param name="destList">変換先</param>
        /// <param name="intStartIndex">コピー開始位置</param>
        /// <returns>コピー数</returns>
        /// <remarks>
        /// ED_ADD = 0,
        /// ED_MODIFY_YET = 1,
        /// ED_MODIFY = 2,
        /// ED_DELETED_YET = 3,
        /// ED_DELETED = 4,
        /// ED_DB_STATE = 8,
        /// ED_DATA_ERROR = 0x10,
        /// </remarks>

        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {
            // AbbrIndexArray collects the destination positions eligible for overwrite, and
            // intIndex counts them. intCopyCount counts the slots already written and never goes
            // past intIndex.
            int[] AbbrIndexArray = null;
            int intIndex = 0;
            int intCopyCount = 0;

            // Slots are only collected when intStartIndex is at most Count - 1. Otherwise nothing is
            // written and 0 is returned. For example, with Count 5 and start 5, no copy is made.
            if (intStartIndex <= destList.Count - 1)
            {
                //コピー先で、上書き対象になるインデックスを取得する
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Only slots from intStartIndex onward are inspected, so slots before it are
                    // never written. A slot with any flag other than Modified or Deleted is left
                    // untouched and does not count.
                    switch (destList[i].EditFlag)
                    {
                        case CEnumDefine.EEditFlag.Modified:
                        case CEnumDefine.EEditFlag.Deleted:
                            {
                                int[] idxArray;
                                // The array grows by one per match. The old array is kept, a
                                // larger one is allocated and the old intIndex entries are copied
                                // back (Math.Min yields the old length), so after this step it
                                // holds every earlier index plus room for i.
                                idxArray = AbbrIndexArray;
                                AbbrIndexArray = new int[intIndex + 1];
                                if (idxArray != null) System.Array.Copy(idxArray, AbbrIndexArray, Math.Min(intIndex + 1, idxArray.Length));
                                AbbrIndexArray[intIndex] = i;
                                intIndex++;
                                break;
                            }
                    }
                }

                //上書き数があれば
                if (intIndex > 0)
                {
                    //コピー元のデータを取得
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr source in sourceList)
                    {
                        //データの状態が正常な場合のみインポートする
                        switch (source.EditFlag)
                        {
                            // Source entries are considered only with these three V63 flags. Any
                            // other flag is skipped and uses up no destination slot.
                            case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified:
                                {
                                    // 送信宛先が対象モード時のみ変換
                                    if (IsEnableSendMode(source) && intCopyCount < intIndex)
                                    {
                                        //上書き対象を上書き
                                        DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbr dest = destList[AbbrIndexArray[intCopyCount]];
                                        // dest is an existing element, so ConvertItem updates it
                                        // in place and the collection keeps the same object at
                                        // that position. Example: with start 1 and destination
                                        // flags [Modified, other, Deleted, Modified, other], index
                                        // 0 is before the start, so slots 2 and 3 are collected.
                                        // Three eligible sources then fill slots 2 and 3 in that
                                        // order, the third source writes nothing, and 2 is
                                        // returned.
                                        ConvertItem(source, ref dest);
                                        // Sources that come after all slots are filled are still
                                        // enumerated but write nothing, because the intCopyCount <
                                        // intIndex check then fails.
                                        intCopyCount++;
                                    }
                                    break;
                                }
                        }
                    }
                }
            }

            //コピー数を返却する
            return intCopyCount;
        }

        /// <summary>
        /// 変換可能な送信宛先かどうか
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換モードチェック結果</returns>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr source)
        {
            // The mode is read once and tested against the condition below. A source is rejected
            // only on a match, and every other mode returns true and is converted.
            DataObjectV63.Device.Common.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();

            // PC-FAX モードは対象外
            if (sendMode == DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered

                // OpenAPI モードは対象外
                || sendMode == DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered

                // OpenAPI モードは対象外
                || sendMode == DataObjectV63.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// リスト要素単位の変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換先</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbr dest)
        {
            // When dest is null, a new object is created and handed back to the caller through ref
            // as well as returned. When dest is non-null, its fields are overwritten in place.
            // Sub-objects other than ReferLicence are written into directly, so they must already
            // exist on dest.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbr();
            }
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            //閲覧権限
            dest.ReferLicence = new DataObjectV716.Device.Address.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";
            ///// 送信設定
            //送信グループ
            dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            //送信完了通知機能
            dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            //通知先
            dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            //件名
            dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            //本文
            dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            //アドレス区分
            dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
            //送信先
            dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            //E-mailモード
            dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            //Ftpサーバーモード
            dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            //Smbモード
            dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            //Boxモード
            dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            //FaxModel
            dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            //IfaxMode
            dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            //SipfaxMode
            dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            //IPAddressFaxMode
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            //WEBDAVモード
            dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            //アドレス帳
            dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            //SMIMEモード
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            //SMIMEデータ
            dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            ////FAX設定

            //ID設定。
            dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            //機能設定
            dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            //ライン設定
            dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            //海外通信
            dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            //ECM/V34
            dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            //原稿設定
            dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            dest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            //送信設定
            dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            //タイマー
            dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            //時間値
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            //TXサブアドレス
            dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            //TXパスワード
            dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            //I-FAXの設定
            dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            //解像度
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            //原稿サイズ
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            //圧縮モード
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // Editflag
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// 文字列→Boolean変換
        /// </summary>
        /// <param name="strParam">変換文字列</param>
        /// <returns>変換後Boolean</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string maps to false, and a null string also yields false from
            // System.Convert.ToBoolean. Otherwise ToBoolean accepts "True" or "False" in any
            // letter case, with surrounding spaces allowed, and throws FormatException on anything
            // else. A value such as "1" therefore aborts the conversion of the whole entry.
            if (strParam == "")
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }
        #endregion


        /// <summary>
        /// アドレス帳情報リストを作成する
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換後リスト</returns>
        public static CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection sourceList)
        {
            // 変換先
            CAbbrCollection Dest = new CAbbrCollection();

            // Unlike CreateCollection, no send mode filter is applied here, so the result has one
            // entry per source entry in the same order.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr source in sourceList)
            {
                Dest.Add(Convert(source));
            }

            return Dest;
        }

        /// <summary>
        /// リスト要素単位の変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換後リスト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr source)
        {
            // 変換用リストの作成
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbr Dest = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbr();

            //デフォルト値を設定
            Dest.SetDefault(true);

            //プロパティ名をもとに変換
            object Address = Dest  as object;
            // SetDefault runs before Transfer, so destination members that the reflection pass
            // does not set keep their default values.
            CTransferByReflection.Transfer(source, ref Address, CTransferByReflection.CopyMethod.PropToField);

            //型の違うパラメータの変換
            Dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V63toV716.Common.CCommon.GetEditFlag(source.EditFlag);

            // EditFlag is set after Transfer, so the mapped value replaces whatever the reflection
            // pass may have written there.
            return Dest;
        }
    }
}
