/*
 * Converts V719 abbreviated address-book entries into V31 entries, either into a new collection or
 * by overwriting entries already in a V31 collection. CreateCollection and MoveCollection both
 * drop entries whose send mode IsEnableSendMode rejects, and they pass the rest to ConvertItem,
 * which copies each setting field by field onto a given or newly created target. MoveCollection
 * first gathers the target indices flagged Appended or Modified, then writes accepted source
 * entries into them in turn and returns how many it wrote. The Convert overloads take a separate
 * route: they start from a defaulted V31 object, copy by reflection and apply no send-mode filter.
 * ChengeBoolean turns the string resolution flags into bools for ConvertItem.
 */
using System;
using System.Linq;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV31.Common;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.Parameter;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common;
using v3Address = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV31.Address
{
    /// <summary>
    /// アドレス帳登録情報(短縮)の変換を行います。
    /// </summary>
    public class CAbbr
    {
        //----------------------
        // public static methods
        //----------------------
        #region CreateCollection
        /// <summary>
        /// アドレス(短縮)コレクションを作成します。
        /// </summary>
        /// <param name="sourceList">移行元となるアドレス(短縮)コレクション</param>
        /// <returns>v3.2.0アドレス(短縮)コレクション</returns>
        public static v3Address.CAbbrCollection CreateCollection(
            v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            // 戻り値となるデータのインスタンス化
            v3Address.CAbbrCollection retList = new v3Address.CAbbrCollection();
            // コレクション内のアドレス(短縮)をforeach
            foreach (v4.DataObjectV719.Device.Address.CAbbr currentInfo in sourceList)
            {
                // アドレス(短縮)を宣言
                v3Address.CAbbr Source = null;
                // 移行可能な送信モードの場合のみ
                if (IsEnableSendMode(currentInfo))
                {
                    // 受け皿に追加
                    retList.Add(ConvertItem(currentInfo, ref Source));
                }
            }
            // The result can be shorter than sourceList, because rejected send modes are left out,
            // and kept entries stay in source order. Source is declared inside the loop, so it is
            // null on each pass and ConvertItem creates a fresh object for every entry.
            return retList;
        }
        #endregion

        #region MoveCollection
        /// <summary>
        /// アドレス(短縮)コレクションを作成します。
        /// </summary>
        /// <remarks>
        /// 編集フラグがDataObjectで定義する値の時のみ移行処理を行う。
        /// </remarks>
        /// <param name="sourceList">移行元となるアドレス(短縮)コレクション</param>
        /// <param name="destList">変更先となるアドレス(短縮)コレクション</param>
        /// <param name="intStartIndex">変更先のデータ移行を開始するインデックス値</param>
        /// <returns>変更操作の際、移行したコレクションのアイテム数</returns>
        public static int MoveCollection(
            v4.DataObjectV719.Device.Address.CAbbrCollection sourceList,
            ref v3Address.CAbbrCollection destList,
            int intStartIndex)
        {
            // 移行対象となるアイテム(変更先)
            int[] intObjectList = null;
            // 移行対象となるアイテム数
            int intObjectCounter = 0;
            // 変更された数
            int intSetCounter = 0;

            // 移行先のコレクション
            v3Address.CAbbrCollection DestCollection = destList;
            // Scanning runs only when intStartIndex is a valid index, so a start past the last
            // entry moves nothing and 0 is returned.
            if (intStartIndex < DestCollection.Count)
            {
                // 移行対象となるアイテムのインデックスを取得
                // 何も編集していない時はふくまない
                for (int i = intStartIndex; i <= DestCollection.Count - 1; i++)
                {
                    // Only slots whose V31 flag is Appended or Modified become targets; slots
                    // flagged Unchanged, Deleted or anything else are skipped and never
                    // overwritten.
                    switch (DestCollection[i].EditFlag)
                    {
                        case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified:
                            {
                                // intObjectList grows by one element per match: a new array of
                                // length intObjectCounter + 1 is allocated and the old contents
                                // are copied in. The old array always holds exactly
                                // intObjectCounter elements, so Math.Min picks its full length. At
                                // the third match, for example, the two earlier indices are copied
                                // and the new index goes into position 2.
                                int[] oldObjectList = intObjectList;
                                intObjectList = new int[intObjectCounter + 1];
                                if (oldObjectList != null)
                                {
                                    Array.Copy(oldObjectList, intObjectList, Math.Min(intObjectCounter + 1, oldObjectList.Length));
                                }
                                intObjectList[intObjectCounter] = i;
                                intObjectCounter++;
                            }
                            break;
                    }
                }
                // 移行対象となるアイテムがある時
                if (intObjectCounter > 0)
                {
                    // 移行対象となるアイテムをforeach
                    foreach (v4.DataObjectV719.Device.Address.CAbbr currentItem in sourceList)
                    {
                        // 該当するアイテムをひとつずつ比較して変更したものがあったら、
                        // v3のデータで上書きする
                        switch (currentItem.EditFlag)
                        {
                            // Source entries flagged Unchanged, Deleted or Appended can fill a
                            // slot, while an entry flagged Modified or anything else matches no
                            // case and uses no slot. Example: with slots {2, 5} and sources
                            // [Appended in Ftp mode, Unchanged in an accepted mode, Deleted in an
                            // accepted mode], the Ftp entry is rejected, the other two go to
                            // indices 2 and 5, and 2 is returned.
                            case v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Unchanged:
                            case v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            case v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                                // 移行可能な送信モードの場合のみ
                                if (intSetCounter < intObjectCounter && IsEnableSendMode(currentItem))
                                {
                                    // Pairing is by position: the nth accepted source entry
                                    // overwrites the nth target slot; accepted entries beyond the
                                    // slots gathered in intObjectList are not written.
                                    v3Address.CAbbr target = DestCollection[intObjectList[intSetCounter]];
                                    // target is the element DestCollection already holds and it is
                                    // non-null, so ConvertItem fills it in place without creating
                                    // a new object. The collection keeps the same instance, and
                                    // the return value can be ignored.
                                    ConvertItem(currentItem, ref target);
                                    intSetCounter++;  // 変換後の値をV3のコレクションのインデックスに設定したかのカウンター
                                }
                                break;
                        }
                    }
                }
            }

            // Ranges from 0 up to the number of Appended or Modified slots found. It is 0 when
            // intStartIndex is past the end, when no slot qualifies, or when no source entry
            // qualifies.
            return intSetCounter;
        }
        #endregion

        #region ConditionalCheckSendMode
        /// <summary>
        /// Returns false for the Ftp, Ifax and NotRegistered send modes. CreateCollection and
        /// MoveCollection skip such entries; the Convert overloads do not call this check.
        /// </summary>
        private static bool IsEnableSendMode(v4.DataObjectV719.Device.Address.CAbbr source)
        {
            switch (source.WhatIsMySendMode())
            {
                case v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.Ftp: //『PSW_MENU_FTP_SERVER_SEND』 未対応
                case v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.Ifax://『PSW_MENU_INTERNET_FAX_SEND』 未対応
                case v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered://『PSW_MENU_UNKNOWN』
                    {
                        return false;    // 合同開発ヘッダ仕様書参照
                    }
            }

            // Any other mode, including values not named in the switch, is accepted.
            return true;
        }
        #endregion

        #region ConvertItem
        /// <summary>
        /// アドレス(短縮)を変換します。
        /// </summary>
        /// <param name="source">移行元となるアドレス(短縮)</param>
        /// <param name="dest">v3.2.0アドレス(短縮)</param>
        /// <returns>v3.2.0形式のアドレス(短縮)を返します。</returns>
        public static v3Address.CAbbr ConvertItem(
            v4.DataObjectV719.Device.Address.CAbbr source,
            ref v3Address.CAbbr dest)
        {
            // A null dest means a new entry is wanted; the ref parameter hands the created object
            // back through the caller's variable as well as through the return value.
            if (null == dest)
            {
                dest = new v3Address.CAbbr();
            }

            // v3.2.0形式に変換

            v3Address.CAbbr retData = dest;
            retData.AbbrNo = source.AbbrNo;
            retData.Name = source.Name;
            retData.SearchKey = source.SearchKey;
            retData.IsWellUse = source.IsWellUse;                   // 常用
            retData.EnableCommunicationSetting = source.EnableCommunicationSetting;     // 通知送信の切支持

            // 参照許可
            retData.ReferLicence = new CReferLicence();
            // ReferLicence is replaced with a new object rather than filled in. Only the level
            // comes from the source; the usage mode is always "Level" and the group number always
            // "0", whatever the source held.
            retData.ReferLicence.UseReferLicence = "Level";
            retData.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            retData.ReferLicence.ReferGroupNo = "0";     // グループ制限は使われていない

            // 送信先設定
            CSendConfiguration SendConfiguration = retData.SendConfiguration;
            // Unlike ReferLicence, SendConfiguration and the nested objects below are the ones
            // dest already holds, so they must be non-null on dest. Any of their members not
            // assigned here keep dest's earlier values, which for a MoveCollection slot means that
            // slot's old data.
            SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            // 通知送信設定
            CNotificationMode NotificationMode = SendConfiguration.NotificationMode;
            NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            // Email情報
            CEmailInfo EmailInfo = SendConfiguration.EmailInfo;
            EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            // RUIビューに表示するアドレスの種別
            SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // アドレス情報
            CAddressInfo AddressInfo = SendConfiguration.AddressInfo;
            AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            // FTPサーバー設定
            CFtpServerMode FtpServerMode = AddressInfo.FtpServerMode;
            FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            // SMB・クライアント設定
            CSmbMode SmbMode = AddressInfo.SmbMode;
            SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            // ボックス
            CBoxMode BoxMode = AddressInfo.BoxMode;
            BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            // FAX送信
            AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            // IFax送信
            AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            // SIP
            AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            // IP-FAX
            CIPAddressFaxMode IPAddressFaxMode = AddressInfo.IPAddressFaxMode;
            IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            // アドレス帳
            AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            // SMIME設定
            AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // FAC送信設定
            CFaxConfiguration FaxConfiguration = retData.FaxConfiguration;

            // FAX-LINEの場合の装置種別
            FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            // FAX共通設定
            CFaxCommonMode FaxCommonMode = FaxConfiguration.FaxCommonMode;
            FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            // 回線番号
            CCommLine CommLine = FaxCommonMode.CommLine;
            CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            // Line is copied unchanged. When the source Line is "Line3" or "Line4", the CommLine
            // property of the same object is also set to "None", and Line keeps the source text.
            // Equals is called on the source Line, so that value must be non-null.
            CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            // 回線設定が「Line3」「Line4」の場合は「None」に変換
            if (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3")
                || source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4"))
            {
                CommLine.CommLine = "None";
            }
            FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            // 内外線
            CInOutSide InOutSide = FaxCommonMode.InOutSide;
            InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            // FAX送信
            FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            // FAC送信設定
            CFaxSendMode FaxSendMode = FaxConfiguration.FaxSendMode;
            FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            // タイマー
            CTimer Timer = FaxSendMode.Timer;
            Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            CTimeAccessValue TimeAccessValue = Timer.TimeAccessValue;
            TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            // iFAX
            CCapability Capability = FaxConfiguration.IfaxMode.Capability;
            Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;       // Capability
            // 解像度
            CResolutionCapability ResolutionCapability = Capability.ResolutionCapability;
            // The source resolution flags are strings: ChengeBoolean maps "" to false and parses
            // anything else, so "True" gives true and "False" gives false.
            ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            // 用紙サイズ
            CPaperCapability PaperCapability = Capability.PaperCapability;
            PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            // 圧縮形式
            CCompression Compression = Capability.Compression;
            Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // 編集フラグ
            retData.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // Just before this, EditFlag is set from the source flag through CCommon.GetEditFlag,
            // after all other fields. dest and retData are the same object, so the caller's
            // variable, the return value and any collection slot holding it all see these writes.
            return dest;
        }
        #endregion

        #region ChengeBoolean
        /// <summary>
        /// 文字列データを変換します。
        /// </summary>
        /// <param name="strParam">変換する文字列</param>
        /// <returns>変換されたデータ</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string counts as false instead of reaching Convert.ToBoolean, which would
            // throw FormatException for it.
            if (strParam == "")
            {
                return false;
            }
            else
            {
                // Convert.ToBoolean accepts "True" or "False" in any letter case, with surrounding
                // white space. Any other text throws FormatException, and ConvertItem does not
                // catch it.
                return System.Convert.ToBoolean(strParam);
            }
        }
        #endregion

        #region Convert v4->v3
        /// <summary>
        /// アドレス(短縮)リストコレクションを変換します。
        /// </summary>
        /// <param name="sourceList">移行元となるアドレス(短縮)リストコレクション</param>
        /// <returns>変換されたアドレス(短縮)リストコレクション</returns>
        public static v3Address.CAbbrCollection Convert(v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            // v3.2.0形式に変換
            // 返り値用変数
            v3Address.CAbbrCollection retList = new v3Address.CAbbrCollection();

            // Command to Copy (v4 -> v3)
            foreach (v4.DataObjectV719.Device.Address.CAbbr item in sourceList)
            {
                // One V31 entry is produced per source entry, in order. Unlike CreateCollection
                // there is no send-mode filter, so Ftp, Ifax and NotRegistered entries are kept.
                retList.Add(Convert(item));
            }
            return retList;
        }

        /// <summary>
        /// アドレス(短縮)を変換します。
        /// </summary>
        /// <param name="source">移行元となるアドレス(短縮)</param>
        /// <returns>変換されたアドレス(短縮)</returns>
        public static v3Address.CAbbr Convert(v4.DataObjectV719.Device.Address.CAbbr source)
        {
            v3Address.CAbbr dest = new v3Address.CAbbr();
            // SetDefault(true) runs before the copy, so any member the reflection transfer does
            // not write keeps the value SetDefault gave it.
            dest.SetDefault(true);

            // Command to Copy (v4 -> v3)
            object objV3 = dest;
            // Transfer takes its target as a ref object, hence the objV3 alias of dest. The edit
            // flag is written after the copy, so the GetEditFlag mapping replaces whatever the
            // copy put into EditFlag.
            CTransferByReflection.Transfer(source, ref objV3, CTransferByReflection.CopyMethod.FieldToProp);

            // 編集フラグ
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion

    }
}
