/*
 * Converts V611 address book entries into V79 entries, either as new objects or onto existing V79
 * slots. CreateCollection and MoveCollection both drop entries whose send mode is NotRegistered
 * and both use ConvertItem, which copies the send, FAX and licence settings field by field into
 * the destination's nested objects. MoveCollection differs in that it overwrites edited
 * destination slots in place. Convert is a second path that keeps every entry and copies by
 * reflection onto a defaulted object. Every path ends by mapping the edit flag through
 * CCommon.GetEditFlag.
 */
using System;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;
using V611 = DRADEVIO.bt.psa.v4.DataObjectV611;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V611toV79.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V611toV79.Address
{
    /// <summary>
    /// アドレス帳情報設定データセットクラスに対するクラスです
    /// </summary>
    public class CAbbr
    {
        #region "--- メソッド ---"
        #region "CreateCollection"
        /// <summary>
        /// アドレス帳情報コレクションの生成
        /// </summary>
        /// <param name="sourceList">生成元アドレス帳コレクション</param>
        /// <returns>生成したコレクション</returns>
        public static V79.Device.Address.CAbbrCollection CreateCollection(V611.Device.Address.CAbbrCollection sourceList)
        {
            // Source order is kept, and filtered entries leave no gap. An empty source gives an
            // empty collection, and a null source throws when enumerated.
            V79.Device.Address.CAbbrCollection _Collection = new V79.Device.Address.CAbbrCollection();

            foreach (V611.Device.Address.CAbbr _Abbr in sourceList)
            {
                // This is reset to null on every pass so that ConvertItem allocates a fresh V79
                // entry instead of reusing the previous one.
                V79.Device.Address.CAbbr _ConvertAbbr = null;

                // 送信先モード確認
                if (!IsEnableSendMode(_Abbr))
                {
                    continue;
                }
                // 追加
                _Collection.Add(ConvertItem(_Abbr, ref _ConvertAbbr));
            }

            return _Collection;
        }
        #endregion

        #region "MoveCollection"
        /// <summary>
        /// アドレス帳情報コレクションの移動
        /// </summary>
        /// <param name="sourceList">移動元アドレス帳コレクション</param>
        /// <param name="destList">移動先アドレス帳コレクション</param>
        /// <param name="intStartIndex">移動開始位置</param>
        /// <returns>移動した数</returns>
        public static int MoveCollection(V611.Device.Address.CAbbrCollection sourceList, ref V79.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // _Flags holds the destination indices, from intStartIndex onward, whose EditFlag is
            // Appended or Modified. _FlagsCnt is its length, and _MoveCnt counts the slots already
            // overwritten.
            int[] _Flags = null;
            int _FlagsCnt = 0;
            int _MoveCnt = 0;

            // 移動開始位置確認
            if (intStartIndex > destList.Count - 1)
            {
                // When the start index is past the last destination slot, nothing
                // is moved and zero is returned.
                return _MoveCnt;
            }

            // 編集中レコード位置確認
            for (int i = intStartIndex; i <= destList.Count - 1; i++)
            {
                // Only Appended and Modified destination slots are eligible targets; slots with
                // Registered or any other flag are left untouched.
                switch (destList[i].EditFlag)
                {
                    case V79.Device.Common.CEnumDefine.EEditFlag.Appended:
                    case V79.Device.Common.CEnumDefine.EEditFlag.Modified:
                        // 編集中レコード格納
                        //  配列をREDIM Preserveと同等になるようにコピーしてる
                        int[] _Array = _Flags;
                        // The array grows by one for each match, and the old contents are copied
                        // across. Because _Array.Length always equals _FlagsCnt at this point,
                        // Math.Min selects the whole old array.
                        _Flags = new int[_FlagsCnt + 1];
                        if (_Array != null)
                        {
                            Array.Copy(_Array, _Flags, Math.Min(_FlagsCnt + 1, _Array.Length));
                        }
                        // This records the destination index, after which _FlagsCnt points at the
                        // next free position.
                        _Flags[_FlagsCnt] = i;
                        _FlagsCnt++;
                        break;
                }
            }

            // Worked example: with intStartIndex 1 and destination slots 1 to 4 flagged
            // Registered, Appended, Modified and Appended, _Flags becomes {2, 3, 4}. Sources
            // flagged Modified, Registered with a NotRegistered send mode, Registered and Appended
            // then fill slots 2, 3 and 4, and the method returns 3.
            if (_FlagsCnt > 0)
            {
                foreach (V611.Device.Address.CAbbr _Abbr in sourceList)
                {
                    // The loop stops once every eligible slot has been filled, so surplus sources
                    // are ignored. When there are fewer usable sources, the remaining slots keep
                    // their old contents and the returned count is smaller.
                    if (_MoveCnt >= _FlagsCnt)
                    {
                        break;
                    }
                    // A source with an edit flag other than these three is skipped without using
                    // up a slot.
                    switch (_Abbr.EditFlag)
                    {
                        case V611.Device.Common.CEnumDefine.EEditFlag.Registered:
                        case V611.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case V611.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // 送信先モード確認
                            if (!IsEnableSendMode(_Abbr))
                            {
                                // This continue leaves the switch and moves on to the next source,
                                // so a filtered entry uses no slot either.
                                continue;
                            }
                            // コレクションの移動
                            V79.Device.Address.CAbbr _ConvertAbbr = destList[_Flags[_MoveCnt]];
                            // dest is non-null here, so ConvertItem writes into the existing
                            // object in the list instead of replacing it. Its EditFlag becomes the
                            // mapped source flag.
                            ConvertItem(_Abbr, ref _ConvertAbbr);
                            _MoveCnt++;
                            break;
                    }
                }
            }

            // The value equals the number of destination slots overwritten, which lies between
            // zero and the number of eligible slots.
            return _MoveCnt;
        }
        #endregion

        #region "IsEnableSendMode"
        /// <summary>
        /// 送信モードの使用可能判定
        /// </summary>
        /// <param name="source">送信元</param>
        /// <returns>判定結果</returns>
        private static bool IsEnableSendMode(V611.Device.Address.CAbbr source)
        {
            // Only NotRegistered returns false; every other send mode value reaches the default
            // branch and counts as usable.
            switch (source.WhatIsMySendMode())
            {
                // SmtpInfoは対象外
                case V611.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                // Unknown
                // OAuth
                    return false;
                default:
                    return true;
            }
        }
        #endregion

        #region "ConvertItem"
        /// <summary>
        /// アドレス帳情報データセットの変換
        /// </summary>
        /// <param name="source">変換元データセット</param>
        /// <param name="dest">変換先データセット</param>
        /// <returns>変換後データセット</returns>
        public static V79.Device.Address.CAbbr ConvertItem(V611.Device.Address.CAbbr source, ref V79.Device.Address.CAbbr dest)
        {
            // dest = nothingの場合はdestを新規生成
            if (dest == null)
            {
                // A caller that passes an existing entry, as MoveCollection does, gets that same
                // object back filled in. Only a null dest leads to a new allocation.
                dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr();
            }

            //アドレス帳情報設定
            V79.Device.Address.CAbbr _V79Abbr = dest;
            // Nested objects such as SendConfiguration and FaxConfiguration are read from dest and
            // written in place below. A null nested object on dest throws NullReferenceException,
            // and the same holds for every nested object read from source.
            _V79Abbr.AbbrNo = source.AbbrNo;
            _V79Abbr.Name = source.Name;
            _V79Abbr.SearchKey = source.SearchKey;
            _V79Abbr.IsWellUse = source.IsWellUse;
            _V79Abbr.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is the one nested object that is replaced rather than filled. The
            // destination's old licence is dropped, UseReferLicence is forced to "Level", and only
            // the level is taken from the source.
            _V79Abbr.ReferLicence = new V79.Device.Address.Parameter.CReferLicence();
            _V79Abbr.ReferLicence.UseReferLicence = "Level";
            _V79Abbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            _V79Abbr.ReferLicence.ReferGroupNo = "0";	// 変換では対象外
            var _OldCfg = source.SendConfiguration;
            // From here on, each block pairs a source sub-object with the destination's existing
            // one and copies its leaf values, mirroring the two object trees level by level.
            V79.Device.Address.Parameter.CSendConfiguration _V79Cfg = _V79Abbr.SendConfiguration;

            _V79Cfg.SendGroup = _OldCfg.SendGroup;

            V79.Device.Address.Parameter.CNotificationMode _NewNotificationMode = _V79Cfg.NotificationMode;
            _NewNotificationMode.IsNotification = _OldCfg.NotificationMode.IsNotification;
            _NewNotificationMode.EmailMode.ToInfo = _OldCfg.NotificationMode.EmailMode.ToInfo;

            V79.Device.Address.Parameter.CEmailInfo _NewEmailInfo = _V79Cfg.EmailInfo;
            _NewEmailInfo.SubjectNo = _OldCfg.EmailInfo.SubjectNo;
            _NewEmailInfo.ContentsNo = _OldCfg.EmailInfo.ContentsNo;

            _V79Cfg.TargetAddressType = _OldCfg.TargetAddressType;

            var _OldInfo = _OldCfg.AddressInfo;
            V79.Device.Address.Parameter.CAddressInfo _V79Info = _V79Cfg.AddressInfo;

            _V79Info.SendMode = _OldInfo.SendMode;

            _V79Info.EmailMode.ToInfo = _OldInfo.EmailMode.ToInfo;

            var _OldFtp = _OldInfo.FtpServerMode;
            V79.Device.Address.Parameter.CFtpServerMode _V79Ftp = _V79Info.FtpServerMode;

            _V79Ftp.User = _OldFtp.User;
            _V79Ftp.Password = _OldFtp.Password;
            _V79Ftp.Folder = _OldFtp.Folder;
            _V79Ftp.Address = _OldFtp.Address;
            _V79Ftp.PortNo = _OldFtp.PortNo;
            _V79Ftp.IsProxy = _OldFtp.IsProxy;
            _V79Ftp.IsAnonymous = _OldFtp.IsAnonymous;
            _V79Ftp.IsPassive = _OldFtp.IsPassive;

            var _OldSmb = _OldInfo.SmbMode;
            V79.Device.Address.Parameter.CSmbMode _V79Smb = _V79Info.SmbMode;

            _V79Smb.Host = _OldSmb.Host;
            _V79Smb.User = _OldSmb.User;
            _V79Smb.Password = _OldSmb.Password;
            _V79Smb.Folder = _OldSmb.Folder;

            var _OldBox = _OldInfo.BoxMode;
            V79.Device.Address.Parameter.CBoxMode _V79Box = _V79Info.BoxMode;

            _V79Box.Name = _OldBox.Name;
            _V79Box.BoxID = _OldBox.BoxID;

            _V79Info.FaxMode.PhoneNumber = _OldInfo.FaxMode.PhoneNumber;

            _V79Info.IfaxMode.ToInfo = _OldInfo.IfaxMode.ToInfo;

            _V79Info.SipFaxMode.PhoneNumber = _OldInfo.SipFaxMode.PhoneNumber;

            var _OldIpFax = _OldInfo.IPAddressFaxMode;
            V79.Device.Address.Parameter.CIPAddressFaxMode _V79IpFax = _V79Info.IPAddressFaxMode;

            _V79IpFax.Host = _OldIpFax.Host;
            _V79IpFax.PortNo = _OldIpFax.PortNo;

            var _OldWebdav = _OldInfo.WebDavMode;
            V79.Device.Address.Parameter.CWebDavMode _V79Webdav = _V79Info.WebDavMode;

            _V79Webdav.Address = _OldWebdav.Address;
            _V79Webdav.Folder = _OldWebdav.Folder;
            _V79Webdav.IsProxy = _OldWebdav.IsProxy;
            _V79Webdav.IsSsl = _OldWebdav.IsSsl;
            _V79Webdav.Password = _OldWebdav.Password;
            _V79Webdav.PortNo = _OldWebdav.PortNo;
            _V79Webdav.User = _OldWebdav.User;

            _V79Info.AbbrNo = _OldInfo.AbbrNo;
            _V79Info.GroupAbbrNo = _OldInfo.GroupAbbrNo;

            _V79Info.SmimeSetting.AddressNo = _OldInfo.SmimeSetting.AddressNo;
            _V79Info.SmimeSetting.AddressType = _OldInfo.SmimeSetting.AddressType;
            _V79Info.SmimeSetting.CertSize = _OldInfo.SmimeSetting.CertSize;
            _V79Info.SmimeSetting.CertData = _OldInfo.SmimeSetting.CertData;
            // SmimeData is assigned as a whole, whereas SmimeSetting above is copied field by
            // field.
            _V79Info.SmimeData = _OldInfo.SmimeData;

            // FAX設定
            var _OldFax = source.FaxConfiguration;
            V79.Device.Address.Parameter.CFaxConfiguration _V79Fax = _V79Abbr.FaxConfiguration;

            _V79Fax.NetworkFaxMode.Model = _OldFax.NetworkFaxMode.Model;

            var _OldCommonMode = _OldFax.FaxCommonMode;
            V79.Device.Address.Parameter.CFaxCommonMode _V79CommonMode = _V79Fax.FaxCommonMode;

            _V79CommonMode.FaxCapability = _OldCommonMode.FaxCapability;

            var _OldCommLine = _OldCommonMode.CommLine;
            V79.Device.Address.Parameter.CCommLine _V79CommLine = _V79CommonMode.CommLine;

            _V79CommLine.IsAutoInfo = _OldCommLine.IsAutoInfo;
            _V79CommLine.Line = _OldCommLine.Line;

            _V79CommonMode.IsOverseas = _OldCommonMode.IsOverseas;

            _V79CommonMode.IsEcmOFF = _OldCommonMode.IsEcmOFF;

            _V79CommonMode.IsV34ModemOFF = _OldCommonMode.IsV34ModemOFF;

            var _OldInOut = _OldCommonMode.InOutSide;
            V79.Device.Address.Parameter.CInOutSide _V79InOut = _V79CommonMode.InOutSide;

            _V79InOut.Enable = _OldInOut.Enable;
            _V79InOut.Side = _OldInOut.Side;

            _V79CommonMode.NumberOfOriginal = _OldCommonMode.NumberOfOriginal;

            _V79CommonMode.IsCheck = _OldCommonMode.IsCheck;

            var _OldSendMode = _OldFax.FaxSendMode;
            V79.Device.Address.Parameter.CFaxSendMode _V79SendMode = _V79Fax.FaxSendMode;

            _V79SendMode.IsQuickSend = _OldSendMode.IsQuickSend;

            _V79SendMode.IsPasswordSend = _OldSendMode.IsPasswordSend;

            _V79SendMode.IsPollingSend = _OldSendMode.IsPollingSend;

            _V79SendMode.IsFCode = _OldSendMode.IsFCode;

            _V79SendMode.IdSend = _OldSendMode.IdSend;

            var _OldTimer = _OldSendMode.Timer;
            V79.Device.Address.Parameter.CTimer _V79Timer = _V79SendMode.Timer;

            _V79Timer.IsEnable = _OldTimer.IsEnable;

            var _OldAccess = _OldTimer.TimeAccessValue;
            V79.Device.Address.Parameter.CTimeAccessValue _V79Access = _V79Timer.TimeAccessValue;

            _V79Access.Hour = _OldAccess.Hour;
            _V79Access.Minute = _OldAccess.Minute;

            _V79SendMode.TxSUB = _OldSendMode.TxSUB;
            _V79SendMode.TxPWD = _OldSendMode.TxPWD;

            var _OldIfax = _OldFax.IfaxMode;
            V79.Device.Address.Parameter.CIfaxCapability _V79Ifax = _V79Fax.IfaxMode;

            var _OldCap = _OldIfax.Capability;
            V79.Device.Address.Parameter.CCapability _V79Cap = _V79Ifax.Capability;

            _V79Cap.IfaxCapability = _OldCap.IfaxCapability;

            var _OldResol = _OldCap.ResolutionCapability;
            V79.Device.Address.Parameter.CResolutionCapability _V79Resol = _V79Cap.ResolutionCapability;

            // The V611 resolution flags are strings while the V79 ones are booleans, so each value
            // goes through ChengeBoolean. A value that Convert.ToBoolean cannot parse throws
            // FormatException and aborts the conversion of the whole entry.
            _V79Resol.IsResol200_100 = ChengeBoolean(_OldResol.Resol200_100);
            _V79Resol.IsResol200_200 = ChengeBoolean(_OldResol.Resol200_200);
            _V79Resol.IsResol300_300 = ChengeBoolean(_OldResol.Resol300_300);
            _V79Resol.IsResol400_400 = ChengeBoolean(_OldResol.Resol400_400);
            _V79Resol.IsResol600_600 = ChengeBoolean(_OldResol.Resol600_600);

            var _OldPaper = _OldCap.PaperCapability;
            V79.Device.Address.Parameter.CPaperCapability _V79Paper = _V79Cap.PaperCapability;

            _V79Paper.IsFaxOriginalWidth1 = _OldPaper.IsFaxOriginalWidth1;
            _V79Paper.IsFaxOriginalWidth2 = _OldPaper.IsFaxOriginalWidth2;
            _V79Paper.IsFaxOriginalWidth3 = _OldPaper.IsFaxOriginalWidth3;

            var _OldCom = _OldCap.Compression;
            V79.Device.Address.Parameter.CCompression _V79Com = _V79Cap.Compression;

            _V79Com.IsMh = _OldCom.IsMh;
            _V79Com.IsMr = _OldCom.IsMr;
            _V79Com.IsMmr = _OldCom.IsMmr;
            _V79Com.IsJbig = _OldCom.IsJbig;

            // The edit flag is set last, so the mapped value replaces any flag the destination
            // slot held before.
            _V79Abbr.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // The method returns the same reference it leaves in dest, so the caller's variable
            // and the return value always agree.
            return dest;
        }
        #endregion

        #region "ChengeBoolean"
        /// <summary>
        /// Boolean値を取得する
        /// </summary>
        /// <param name="_strParam">変換元パラメータ</param>
        /// <returns>変換後パラメータ</returns>
        private static bool ChengeBoolean(string _strParam)
        {
            // 結果格納用
            bool _blnResult;

            // An empty string maps to false. Otherwise Convert.ToBoolean accepts "True" or "False"
            // in any letter case with surrounding white space, returns false for null, and throws
            // FormatException for anything else, such as "1".
            if (_strParam == "")
            {
                _blnResult = false;
            }
            else
            {
                _blnResult = System.Convert.ToBoolean(_strParam);
            }

            return _blnResult;
        }
        #endregion

        #region "Convert"
        /// <summary>
        /// CAbbrCollection設定情報データセットの変換
        /// </summary>
        /// <param name="sourceList">変換元CAbbrCollection設定情報データセット</param>
        /// <returns>CAbbrCollection設定情報データセット</returns>
        public static V79.Device.Address.CAbbrCollection Convert(V611.Device.Address.CAbbrCollection sourceList)
        {
            // 変換後CAbbrCollection
            V79.Device.Address.CAbbrCollection _Collection = new V79.Device.Address.CAbbrCollection();

            // Unlike CreateCollection, this applies no send mode filter, so every source entry,
            // including NotRegistered ones, appears in the result in source order.
            foreach (V611.Device.Address.CAbbr _Abbr in sourceList)
            {
                _Collection.Add(Convert(_Abbr));
            }

            return _Collection;
        }

        /// <summary>
        /// CAbbr設定情報データセットの変換
        /// </summary>
        /// <param name="source">変換元CAbbr設定情報データセット</param>
        /// <returns>CAbbr設定情報データセット</returns>
        public static V79.Device.Address.CAbbr Convert(V611.Device.Address.CAbbr source)
        {
            // 変換後CAbbr
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr _Abbr = new V79.Device.Address.CAbbr();
            // null対策
            _Abbr.SetDefault(true);

            // _Target refers to the defaulted _Abbr, so the values Transfer writes overlay the
            // SetDefault values in that same instance. Anything Transfer does not write keeps its
            // default.
            object _Target = _Abbr;
            CTransferByReflection.Transfer(source, ref _Target, CTransferByReflection.CopyMethod.PropToField);

            // This is assigned after the transfer so that the mapped flag overrides whatever the
            // reflection copy put in EditFlag.
            _Abbr.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V611toV79.Common.CCommon.GetEditFlag(source.EditFlag);

            return _Abbr;
        }
        #endregion
        #endregion
    }
}
