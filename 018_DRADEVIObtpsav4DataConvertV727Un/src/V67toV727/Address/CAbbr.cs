/*
 * Converts address abbreviation entries from the older data objects into their newer counterparts.
 * CreateCollection builds a fresh list and leaves out every entry whose send mode is reported as
 * NotRegistered. MoveCollection writes converted sources into the existing destination rows
 * flagged Modified or Appended, pairing sources and rows by order. Both rely on ConvertItem, which
 * copies field by field and sets a fixed reference-licence mode. The two Convert overloads instead
 * copy by reflection onto a defaulted object and do no filtering, and every path ends by mapping
 * the edit flag through CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV727;
using CollectionV727 = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using CollectionV67 = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address;
using CommonV67 = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V67toV727.Address
{
    /// <summary>
    /// 宛先短縮クラスです。
    /// </summary>
    public class CAbbr
    {
        #region メソッド

        /// <summary>
        /// 指定した宛先短縮クラスのリストを変換します。
        /// </summary>
        /// <param name="sourceList">本バージョンの宛先短縮クラスのリスト</param>
        /// <returns>指定した宛先短縮クラスのリスト</returns>
        public static CollectionV727.CAbbrCollection CreateCollection(
            CollectionV67.CAbbrCollection sourceList)
        {
            // The result is always a new list, so entries that are filtered out leave no gap, and
            // the number of rows can be smaller than in the source.
            CollectionV727.CAbbrCollection _DestinationListV727 = new CollectionV727.CAbbrCollection();

            // A null sourceList makes this foreach throw a NullReferenceException, so callers must
            // pass an existing collection.
            foreach (CollectionV67.CAbbr _Source in sourceList)
            {
                // 「蓄積キータッチ」は変換できないので除外する
                if (IsEnableSendMode(_Source) == false)
                {
                    continue;
                }

                // Passing null by ref makes ConvertItem allocate a new entry for each source, so
                // no two items in the result share an object.
                CollectionV727.CAbbr _DestinationV727 = null;
                _DestinationListV727.Add(ConvertItem(_Source, ref _DestinationV727));
            }

            return _DestinationListV727;
        }

        /// <summary>
        /// 指定した宛先短縮クラスのリストをコピーします。
        /// </summary>
        /// <param name="sourceList">本バージョンの宛先短縮クラスのリスト</param>
        /// <param name="destList">15.7準拠の宛先短縮クラスのリスト</param>
        /// <param name="intStartIndex">15.7のリストリストの行のはじまり</param>
        /// <returns>処理結果</returns>
        public static int MoveCollection(
            CollectionV67.CAbbrCollection sourceList,
            ref CollectionV727.CAbbrCollection destList,
            int intStartIndex)
        {
            // Holds the row indices of the destination rows to be filled, growing by one slot for
            // each edit row found.
            int[] arrEditTarget = null;
            int intEditCount = 0;
            // Counts the sources actually written. It is also the position in arrEditTarget and
            // the value returned.
            int intLoopCount = 0;

            // This refers to the same list as destList, so writes through it change the caller's
            // list. The ref parameter itself is never reassigned.
            CollectionV727.CAbbrCollection _DestinationListV727 = destList;

            // Runs only when intStartIndex is on a row of the list; with a start past the last
            // row, nothing is written and 0 is returned.
            if (intStartIndex < destList.Count)
            {
                // 編集対象を一意に絞る
                for (int index = intStartIndex; index <= destList.Count - 1; index++)
                {
                    // Only rows flagged Modified or Appended are recorded as targets, and rows
                    // with any other flag are never written.
                    switch (destList[index].EditFlag)
                    {
                        // 変更・追加
                        case CEnumDefine.EEditFlag.Modified:
                        case CEnumDefine.EEditFlag.Appended:

                            // 編集対象を記憶
                            int[] arrTemp = arrEditTarget;
                            // Each hit reallocates the array one slot longer and copies the
                            // earlier indices. Because arrTemp.Length equals intEditCount,
                            // Math.Min copies every old entry. Example: with intStartIndex 0 and
                            // rows 2 and 5 flagged, arrEditTarget ends as {2, 5} and intEditCount
                            // as 2.
                            arrEditTarget = new int[intEditCount + 1];
                            if (arrTemp != null)
                            {
                                Array.Copy(arrTemp, arrEditTarget, Math.Min(intEditCount + 1, arrTemp.Length));
                            }

                            arrEditTarget[intEditCount] = index;
                            intEditCount++;
                            break;

                        default:
                            break;
                    }
                }

                // When no Modified or Appended row exists from intStartIndex onward, no source is
                // read and 0 is returned.
                if (intEditCount > 0)
                {
                    // Sources are read in collection order, and that order decides which edit row
                    // each one fills.
                    foreach (CollectionV67.CAbbr _Source in sourceList)
                    {
                        switch (_Source.EditFlag)
                        {
                            // Only sources flagged Registered or Deleted take part; sources with
                            // any other flag reach the default case and are ignored.
                            case CommonV67.CEnumDefine.EEditFlag.Registered:
                            case CommonV67.CEnumDefine.EEditFlag.Deleted:

                                // 「蓄積キータッチ」は変換できないので除外する
                                if (IsEnableSendMode(_Source) == false)
                                {
                                    // This continue skips to the next source without using up an
                                    // edit row, so a filtered-out source does not leave a row
                                    // empty in the middle.
                                    continue;
                                }

                                // Once every edit row has been filled, the remaining
                                // convertible sources are not written.
                                if (intLoopCount >= intEditCount)
                                {
                                    continue;
                                }

                                // The n-th qualifying source goes to the n-th recorded row.
                                // Example: with rows {2, 5} and three qualifying sources, the
                                // first two overwrite rows 2 and 5, the third is skipped, and 2 is
                                // returned.
                                CollectionV727.CAbbr _Destination = _DestinationListV727[arrEditTarget[intLoopCount]];
                                // Because the destination is non-null here, ConvertItem updates
                                // the existing list element in place instead of allocating a new
                                // one.
                                ConvertItem(_Source, ref _Destination);
                                intLoopCount++;
                                break;

                            default:
                                break;
                        }
                    }
                }
            }

            // If there are fewer sources than edit rows, the later rows are left untouched, and
            // the count returned says how many rows were filled.
            return intLoopCount;
        }

        /// <summary>
        /// 指定した宛先短縮クラスの送信方法が変換可能かどうかを判定します。
        /// </summary>
        /// <param name="source">本バージョンの宛先短縮クラス</param>
        /// <returns>変換可能な場合はtrue</returns>
        private static bool IsEnableSendMode(CollectionV67.CAbbr source)
        {
            // 送信方法種別
            CommonV67.CEnumDefine.SendModeType _SendModeType = source.WhatIsMySendMode();
            
            // 蓄積キータッチ
            switch (_SendModeType)
            {
                // An entry counts as unconvertible exactly when WhatIsMySendMode returns
                // NotRegistered. Every other mode reaches the final return true.
                case CommonV67.CEnumDefine.SendModeType.NotRegistered:
                    return false;

                default:
                    break;
            }
            
            // 中継同報
            switch (_SendModeType)
            {
                case CommonV67.CEnumDefine.SendModeType.NotRegistered:
                    return false;

                default:
                    break;
            }

            return true;
        }
        /// <summary>
        /// 指定した宛先短縮クラスのリストをコピーします。
        /// </summary>
        /// <param name="source">本バージョンの宛先短縮クラスのリスト</param>
        /// <param name="dest">変換した15.7の宛先短縮クラスのリスト</param>
        /// <returns>変換した15.7の宛先短縮クラス</returns>
        public static CollectionV727.CAbbr ConvertItem(CollectionV67.CAbbr source, ref CollectionV727.CAbbr dest)
        {
            // A null dest gets a freshly allocated entry. A non-null dest is overwritten in place,
            // which is how MoveCollection updates its list rows.
            if (dest == null)
            {
                dest = new CollectionV727.CAbbr();
            }

            // These fields are assigned rather than merged, so on a reused row they replace
            // whatever the entry held before.
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            #region 参照権限

            // 参照権限
            dest.ReferLicence = new CollectionV727.Parameter.CReferLicence();
            // The reference licence is always replaced by a new object in level mode with group
            // number "0". Only the permitted level comes from the source, so the source's group
            // number is not carried over.
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            #endregion

            #region 送信許可グループ

            // The nested configuration objects are read from dest and assigned into, not replaced.
            // These reads therefore need dest to already hold them, and on a reused row any member
            // not assigned here keeps its previous value.
            CollectionV727.Parameter.CSendConfiguration _ToSendConfiguration = dest.SendConfiguration;

            // 送信許可グループ
            _ToSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            #region 送信先通知

            CollectionV727.Parameter.CNotificationMode _ToNotificationInfo = _ToSendConfiguration.NotificationMode;

            // 送信先通知を使用するかどうか
            _ToNotificationInfo.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;

            // 送信先通知宛先情報
            _ToNotificationInfo.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            #endregion

            #region 送信先通知通知情報

            // The e-mail notice subject and body are carried as numbers only, copied as they are.
            CollectionV727.Parameter.CEmailInfo _ToEmailInfo = _ToSendConfiguration.EmailInfo;

            // 題名No
            _ToEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;

            // 本文No
            _ToEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            #endregion

            #region 宛先情報

            // 宛先メモリ記憶方式
            _ToSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // Each send mode's details are copied whatever SendMode is set, so the target keeps
            // the data for every mode, not just the active one.
            CollectionV727.Parameter.CAddressInfo _ToAddressInfo = _ToSendConfiguration.AddressInfo;

            // 送信方法
            _ToAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            // E-mail
            // E-mail宛先
            _ToAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // FTP情報
            CollectionV727.Parameter.CFtpServerMode _ToFtpServerMode = _ToAddressInfo.FtpServerMode;
            _ToFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            _ToFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            _ToFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            _ToFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            _ToFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            _ToFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            _ToFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            _ToFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            // SMB情報
            CollectionV727.Parameter.CSmbMode _ToSmbMode = _ToAddressInfo.SmbMode;
            _ToSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            _ToSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            _ToSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            _ToSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            // ボックス情報
            CollectionV727.Parameter.CBoxMode _ToBoxMode = _ToAddressInfo.BoxMode;
            _ToBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            _ToBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            // FAX
            _ToAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            // I-FAX情報
            _ToAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            // SIP-FAX
            _ToAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            // The IP-FAX host and port are copied into the nested object that dest already holds,
            // following the same pattern as above.
            CollectionV727.Parameter.CIPAddressFaxMode _ToIPAddressFaxMode = _ToAddressInfo.IPAddressFaxMode;
            // IP-FAX
            _ToIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            _ToIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            // WebDAVデータ
            CollectionV727.Parameter.CWebDavMode _ToWebDavMode = _ToAddressInfo.WebDavMode;
            _ToWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            _ToWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            _ToWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            _ToWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            _ToWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            _ToWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            _ToWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // 短縮No
            _ToAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;

            // グループ短縮No
            _ToAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            // S/MIME情報
            _ToAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            _ToAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            _ToAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            _ToAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            _ToAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            #endregion

            #endregion

            #region ファクシミリ設定

            // The fax settings follow the same pattern: each nested object is taken from dest and
            // its fields are overwritten one by one.
            CollectionV727.Parameter.CFaxConfiguration _ToFaxConfiguration = dest.FaxConfiguration;

            _ToFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            CollectionV727.Parameter.CFaxCommonMode _ToFaxCommonMode = _ToFaxConfiguration.FaxCommonMode;

            // FAX能力
            _ToFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            // 通信回線
            CollectionV727.Parameter.CCommLine _CommLine = _ToFaxCommonMode.CommLine;
            _CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            _CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            // 海外送信許可
            _ToFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;

            // ECM　OFF設定
            _ToFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            // V34モデム OFF設定
            _ToFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            // 外線回線接続機器設定
            CollectionV727.Parameter.CInOutSide _InOutSide = _ToFaxCommonMode.InOutSide;
            _InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            _InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            // 原稿枚数
            _ToFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            // 送信登録時の確認方式
            _ToFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            CollectionV727.Parameter.CFaxSendMode _ToFaxSendMode = _ToFaxConfiguration.FaxSendMode;
            // 即時送信
            _ToFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            // パスワード送信
            _ToFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            // ポーリング送信
            _ToFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            // Fコードモード
            _ToFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            // 相手先確認(ID送信)
            _ToFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            CollectionV727.Parameter.CTimer _Timer = _ToFaxSendMode.Timer;
            // タイマー
            _Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            // タイマー項目
            CollectionV727.Parameter.CTimeAccessValue _TimeAccessValue = _Timer.TimeAccessValue;
            _TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            _TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            // Subアドレス
            _ToFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            // Passwordアドレス
            _ToFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            //I-FAX能力
            CollectionV727.Parameter.CCapability _Capability = _ToFaxConfiguration.IfaxMode.Capability;
            _Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            // The source keeps the I-FAX resolution flags as strings while the target uses
            // booleans, so each one goes through ChengeBoolean, where an empty string counts as
            // false.
            CollectionV727.Parameter.CResolutionCapability _ResolutionCapability = _Capability.ResolutionCapability;
            // 200*100dpi
            _ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            // 200*200dpi
            _ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            // 300*300dpi
            _ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            // 400*400dpi
            _ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            // 600*600dpi
            _ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            CollectionV727.Parameter.CPaperCapability _PaperCapability = _Capability.PaperCapability;
            // 送信原稿の幅1
            _PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            // 送信原稿の幅2
            _PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            // 送信原稿の幅3
            _PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            // The compression flags are already booleans on both sides, so they are copied
            // directly.
            CollectionV727.Parameter.CCompression _Compression = _Capability.Compression;
            // MH
            _Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            // MR
            _Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            // MMR
            _Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            // JBIG
            _Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            #endregion

            // 変更状態設定
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // The object returned is the same one left in dest, with its edit flag translated from
            // source.EditFlag just above.
            return dest;
        }

        /// <summary>
        /// 指定された文字列をBoolean値に変換します
        /// </summary>
        /// <param name="strParam">文字列</param>
        /// <returns>変換後の値</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string yields false before Convert.ToBoolean is tried. Any other text goes
            // to Convert.ToBoolean, which accepts "True" or "False" in any letter case, returns
            // false for null and throws FormatException otherwise. For example, "1" throws and
            // stops the whole item conversion.
            if ("" == strParam)
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// 指定した宛先短縮クラスのリストを変換します。
        /// </summary>
        /// <param name="sourceList">本バージョンの宛先短縮クラスのリスト</param>
        /// <returns>変換した15.7の宛先短縮クラスのリスト</returns>
        public static CollectionV727.CAbbrCollection Convert(CollectionV67.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this overload keeps every source entry, including ones
            // whose send mode is NotRegistered, and it does not use ConvertItem.
            CollectionV727.CAbbrCollection _DestinationList = new CollectionV727.CAbbrCollection();

            // A null sourceList makes this foreach throw; an empty one gives an empty new list.
            foreach (CollectionV67.CAbbr _Source in sourceList)
            {
                _DestinationList.Add(Convert(_Source));
            }

            return _DestinationList;
        }

        /// <summary>
        /// 指定した宛先短縮クラスを変換します。
        /// </summary>
        /// <param name="source">本バージョンの宛先短縮クラス</param>
        /// <returns>変換した15.7の宛先短縮クラス</returns>
        public static CollectionV727.CAbbr Convert(CollectionV67.CAbbr source)
        {
            CollectionV727.CAbbr _Destination = new CollectionV727.CAbbr();
            // Defaults are applied before the reflection copy, so any member the copy does not set
            // keeps its default value. EditFlag is assigned after the copy, so the mapped flag
            // replaces whatever the copy wrote.
            _Destination.SetDefault(true);
            // Transfer takes its target by ref as object, which is why the destination is passed
            // through this object-typed variable. The method then returns _Destination, not _obj.
            object _obj = _Destination;
            CTransferByReflection.Transfer(source, ref _obj, CTransferByReflection.CopyMethod.PropToField);

            // 変更状態設定
            _Destination.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return _Destination;
        }
        #endregion
    }
}
