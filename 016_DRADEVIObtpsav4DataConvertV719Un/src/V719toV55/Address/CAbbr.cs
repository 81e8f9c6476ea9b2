/*
 * Turns V719 address-book entries into V55 ones along three paths. CreateCollection builds new
 * entries but drops any whose send mode is Fax or SipFax. MoveCollection instead writes sendable,
 * edited source entries over existing destination entries marked Modified or Deleted, pairing them
 * in order. Both of these use ConvertItem, which copies the send, fax and reference-limit settings
 * member by member into a given or newly created entry. The Convert overloads take every entry
 * without filtering and copy through reflection after SetDefault, and each path finishes by
 * mapping the V719 edit flag through CCommon.GetEditFlag.
 */
using System;
using V719Entity = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using V719Common = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using V55Entity = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address;
using V55Common = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV55.Address
{
    /// <summary>
    /// アドレス帳変換用クラスです
    /// </summary>
    public class CAbbr
    {
        #region Public Methods
        /// <summary>
        /// ソースアドレス帳一覧からバージョン55適合のアドレス帳一覧を作成します。
        /// </summary>
        /// <param name="sourceList">ソース一覧</param>
        /// <returns>変換済みのデータ一覧</returns>
        public static V55Entity.CAbbrCollection CreateCollection(V719Entity.CAbbrCollection sourceList)
        {
            // Entries keep their source order. For example, three source entries whose middle one
            // has Fax send mode give a two-entry result.
            V55Entity.CAbbrCollection result = new V55Entity.CAbbrCollection();

            foreach (V719Entity.CAbbr item in sourceList)
            {
                // Reset to null on every pass so that ConvertItem creates a separate V55 object
                // for each entry. Reusing one object would make every list slot point at the same
                // entry.
                V55Entity.CAbbr convertTarget = null;
                // 送信可能な場合のみ作成
                if (IsEnableSendMode(item))
                {
                    result.Add(CAbbr.ConvertItem(item, ref convertTarget));
                }
            }
            return result;
        }

        #region 編集対象を基に編集対象の変更された差分を編集対象に反映させる。
        /// <summary>
        /// 編集対象を基に編集対象の変更された差分を編集対象に反映させる。
        /// </summary>
        /// <param name="sourceList">ソース一覧</param>
        /// <param name="destList">編集対象一覧</param>
        /// <param name="intStartIndex">変換開始位置</param>
        public static int MoveCollection(V719Entity.CAbbrCollection sourceList, ref V55Entity.CAbbrCollection destList, int intStartIndex)
        {
            // Holds the destination indices that may be overwritten. The array is rebuilt one slot
            // larger on each hit, and _convertTagine counts how many slots are filled.
            int[] editingTarget = null;
            int _convertTagine = 0;
            int cnt = 0;

            // list is the caller's collection itself. Entries are changed in place, so the caller
            // sees the results even though destList is never reassigned.
            V55Entity.CAbbrCollection list = destList;

            // 同期
            if (intStartIndex <= list.Count - 1)
            {
                for (int index = intStartIndex; index <= list.Count - 1; index++)
                {
                    V55Common.CEnumDefine.EEditFlag flag = list[index].EditFlag;

                    // Only destination entries flagged Modified or Deleted are collected. For
                    // example, with a start index of 1 and four entries where those at 1 and 3 are
                    // Modified, editingTarget becomes {1, 3}.
                    if (flag == V55Common.CEnumDefine.EEditFlag.Modified || flag == V55Common.CEnumDefine.EEditFlag.Deleted)
                    {
                        int[] _buf = editingTarget;
                        editingTarget = new int[_convertTagine + 1];
                        // _buf.Length always equals _convertTagine here, so the Math.Min bound
                        // copies every index collected so far into the larger array.
                        if (_buf != null) Array.Copy(_buf, editingTarget, Math.Min(_convertTagine + 1, _buf.Length));
                        editingTarget[_convertTagine] = index;

                        _convertTagine++;
                    }
                }

                // The source list is only walked when at least one destination slot is available.
                if (_convertTagine > 0)
                {
                    // ソース用全要素参照用ループ
                    foreach (V719Entity.CAbbr item in sourceList)
                    {
                        V719Common.CEnumDefine.EEditFlag flag = item.EditFlag;

                        // Source entries count only when flagged Appended, Deleted or Modified and
                        // their send mode is not Fax or SipFax. Consider sources [Appended A,
                        // unflagged B, Modified Fax C, Deleted D] against targets {1, 3}: A goes
                        // to index 1, D goes to index 3, and cnt ends at 2.
                        if (flag == V719Common.CEnumDefine.EEditFlag.Appended ||
                            flag == V719Common.CEnumDefine.EEditFlag.Deleted ||
                            flag == V719Common.CEnumDefine.EEditFlag.Modified)
                        {
                            if (IsEnableSendMode(item))
                            {
                                // Stops once every collected index has been used, so surplus
                                // source entries are not paired with any destination entry.
                                if (cnt >= _convertTagine) break;
                                V55Entity.CAbbr target = list[editingTarget[cnt]];
                                // target is non-null, so ConvertItem overwrites the existing
                                // destination object rather than creating one. Its EditFlag is
                                // replaced with the mapped flag of the source.
                                CAbbr.ConvertItem(item, ref target);
                                cnt++;
                            }
                        }
                    }
                }
            }
            // Returns how many destination entries were overwritten. This is never more than the
            // number of Modified or Deleted destination entries from the start index on.
            return cnt;
        }
        #endregion

        #region 送信モードから取得する

        /// <summary>
        /// 送信可能かどうかの判定を行う
        /// </summary>
        /// <param name="source">ソース</param>
        /// <returns>送信可能:true　不能:false</returns>
        private static bool IsEnableSendMode(V719Entity.CAbbr source)
        {
            // Every send mode other than Fax and SipFax counts as sendable.
            bool _result = true;

            V719Common.CEnumDefine.SendModeType type = source.WhatIsMySendMode();
            switch (type)
            {
                case V719Common.CEnumDefine.SendModeType.Fax:     // FAX引き継ぎなしは取り込まない
                case V719Common.CEnumDefine.SendModeType.SipFax:
                    _result = false;
                    break;
                default:
                    break;
            }

            return _result;
        }
        #endregion

        #region 変換処理
        /// <summary>
        /// ソースから編集対象に変換を行う
        /// </summary>
        /// <param name="source">ソース</param>
        /// <param name="dest">編集対象</param>
        /// <returns>変換済みの編集対象</returns>
        public static V55Entity.CAbbr ConvertItem(V719Entity.CAbbr source, ref V55Entity.CAbbr dest)
        {
            // With a null dest, a new entry is created and handed back through the ref parameter.
            // Otherwise the given object is overwritten in place. ReferLicence is replaced with a
            // new object each call: its method is fixed to "Level" and its group number to "0",
            // and only the level comes from the source.
            if (dest == null) dest = new V55Entity.CAbbr();
            V55Entity.CAbbr csrc = (V55Entity.CAbbr)dest;

            #region 設定アドレス帳
            // アドレス帳番号
            csrc.AbbrNo = source.AbbrNo;
            // 表示名称
            csrc.Name = source.Name;
            // 検索キー
            csrc.SearchKey = source.SearchKey;
            // よく使う
            csrc.IsWellUse = source.IsWellUse;
            // 他コンポから設定している値を参照するか
            csrc.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // 参照制限使用設定
            csrc.ReferLicence = new V55Entity.Parameter.CReferLicence();
            // 参照制限方法
            csrc.ReferLicence.UseReferLicence = "Level";
            // アドレス帳グループ参照可レベル
            csrc.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            // 参照したアドレス帳グループ番号
            csrc.ReferLicence.ReferGroupNo = "0";
            #endregion

            #region 宛先設定情報
            // The nested parameter objects below are read from dest and filled in place rather
            // than replaced. If dest or source lacks any of them, a NullReferenceException is
            // thrown.
            V55Entity.Parameter.CSendConfiguration convSendConfig = csrc.SendConfiguration;

            // 同報モード
            convSendConfig.SendGroup = source.SendConfiguration.SendGroup;

            #region 送信依頼時メール送信
            // Contents部分コピー
            V55Entity.Parameter.CNotificationMode convNotificationMode = convSendConfig.NotificationMode;

            // メール送信するかどうか
            convNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            // 送信先メールアドレス
            convNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            #endregion

            #region メール設定
            V55Entity.Parameter.CEmailInfo convEmailInfo = convSendConfig.EmailInfo;
            // メール件名リファレンス番号
            convEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            // メール本文リファレンス番号
            convEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            #endregion

            #region アドレス帳参照制限
            // アドレスタイプ
            convSendConfig.TargetAddressType = source.SendConfiguration.TargetAddressType;
            #endregion

            #region アドレス情報
            // The settings of every address kind are copied whatever SendMode says, so an entry
            // keeps its FTP, SMB, WebDAV and other values alongside the active mode.
            V55Entity.Parameter.CAddressInfo addrinfo = convSendConfig.AddressInfo;
            addrinfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            #region EmailModeのコピー
            addrinfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            #endregion

            #region FtpModeのコピー
            V55Entity.Parameter.CFtpServerMode convftp = addrinfo.FtpServerMode;

            convftp.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            convftp.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            convftp.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            convftp.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            convftp.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            convftp.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            convftp.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            convftp.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            #endregion

            #region SmbModeのコピー
            V55Entity.Parameter.CSmbMode convsmb = addrinfo.SmbMode;

            convsmb.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            convsmb.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            convsmb.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            convsmb.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            #endregion

            #region BoxModeのコピー
            V55Entity.Parameter.CBoxMode convbox = addrinfo.BoxMode;

            convbox.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            convbox.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            #endregion

            // FaxModeのコピー
            addrinfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            // IfaxModeのコピー
            addrinfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            addrinfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            #region IPAddressFaxModeのコピー
            V55Entity.Parameter.CIPAddressFaxMode convIP = addrinfo.IPAddressFaxMode;

            convIP.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            convIP.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            #endregion

            #region WebDavModeのコピー
            V55Entity.Parameter.CWebDavMode convWebDav = addrinfo.WebDavMode;

            convWebDav.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            convWebDav.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            convWebDav.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            convWebDav.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            convWebDav.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            convWebDav.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            convWebDav.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            #endregion

            #region アドレス番号のコピー
                // よく使うアドレス番号
                addrinfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                // グループアドレス番号
                addrinfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            #endregion

            #region Smimeのコピー
            // The S/MIME members are copied one by one, and SmimeData is assigned afterwards.
            V55Entity.Parameter.CSMimeSetting convsmime = addrinfo.SmimeSetting;

            convsmime.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            convsmime.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            convsmime.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            convsmime.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            #endregion

            addrinfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            #endregion
            #endregion

            #region FAX設定情報
            // The fax section copies the network model, the common line and originals settings,
            // the send options with their timer, and the Internet fax capabilities.
            V55Entity.Parameter.CFaxConfiguration convFaxConfig = csrc.FaxConfiguration;
            #region NetworkFax
            convFaxConfig.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            #endregion

            #region FaxCommonMode
            V55Entity.Parameter.CFaxCommonMode convFaxCommon = convFaxConfig.FaxCommonMode;

            convFaxCommon.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            V55Entity.Parameter.CCommLine commLine = convFaxCommon.CommLine;
            commLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            commLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            convFaxCommon.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            convFaxCommon.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            convFaxCommon.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            V55Entity.Parameter.CInOutSide convInoutSide = convFaxCommon.InOutSide;
            convInoutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            convInoutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            convFaxCommon.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            convFaxCommon.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            #endregion

            #region FaxSendMode
            V55Entity.Parameter.CFaxSendMode convFaxSend = convFaxConfig.FaxSendMode;

            convFaxSend.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            convFaxSend.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            convFaxSend.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            convFaxSend.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            convFaxSend.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            V55Entity.Parameter.CTimer convTimerSend = convFaxSend.Timer;
            convTimerSend.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            V55Entity.Parameter.CTimeAccessValue convTimerSendValue = convTimerSend.TimeAccessValue;
            convTimerSendValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            convTimerSendValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            convFaxSend.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            convFaxSend.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            #endregion

            #region IfaxModeCapability
            // Most capability members are copied directly, but the resolution flags are strings in
            // V719 and booleans in V55, so they pass through ChengeBoolean.
            V55Entity.Parameter.CCapability convIfaxCap = convFaxConfig.IfaxMode.Capability;

            convIfaxCap.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            V55Entity.Parameter.CResolutionCapability convresolution = convIfaxCap.ResolutionCapability;
            convresolution.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            convresolution.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            convresolution.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            convresolution.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            convresolution.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            V55Entity.Parameter.CPaperCapability convpapercap = convIfaxCap.PaperCapability;
            convpapercap.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            convpapercap.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            convpapercap.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            V55Entity.Parameter.CCompression convComp = convIfaxCap.Compression;
            convComp.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            convComp.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            convComp.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            convComp.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            #endregion
            #endregion

            #region 編集フラグ
            // The edit flag is set last from the source's flag, so it overrides whatever flag dest
            // had before.
            csrc.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            #endregion
            #endregion

            return dest;
        }
        /// <summary>
        /// 変換を行います
        /// </summary>
        /// <param name="strParam">文字列</param>
        /// <returns>変換済みの値</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string gives false. Otherwise Convert.ToBoolean accepts "True" or "False"
            // in any letter case and returns false for null. Any other text, such as "1", throws
            // FormatException.
            if (strParam == "") return false;
            return System.Convert.ToBoolean(strParam);
        }
        #endregion

        #region V55から開始した際に呼ばれるメソッド
        /// <summary>
        /// V719からV55に変換します
        /// </summary>
        /// <param name="sourceList">ソース</param>
        /// <returns>変換済みのリスト</returns>
        public static V55Entity.CAbbrCollection Convert(V719Entity.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this converts every entry, including those with Fax or
            // SipFax send mode.
            V55Entity.CAbbrCollection dest = new V55Entity.CAbbrCollection();
            foreach (V719Entity.CAbbr tmp in sourceList)
            {
                dest.Add(Convert(tmp));
            }
            return dest;
        }

        /// <summary>
        /// 要素の変換を行います
        /// </summary>
        /// <param name="source">元要素</param>
        /// <returns>変換済みの要素</returns>
        public static V55Entity.CAbbr Convert(V719Entity.CAbbr source)
        {
            //初期状態で編集フラグが Create となっているので
            //上書きを防ぐため、この様な処理になっています
            V55Entity.CAbbr dest = new V55Entity.CAbbr();
            dest.SetDefault(true);
            // Transfer takes its target as a ref object, so dest is passed through an object
            // variable. The FieldToProp method is used for the copy.
            object c = dest;
            CTransferByReflection.Transfer(source, ref c, CTransferByReflection.CopyMethod.FieldToProp);
            // Set after the reflection copy, so the mapped flag replaces anything the transfer
            // wrote into EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
        #endregion
    }
}
