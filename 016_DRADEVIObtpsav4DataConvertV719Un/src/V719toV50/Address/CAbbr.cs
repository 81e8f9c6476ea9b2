/*
 * Converts V719 abbreviated-dial (short-code) address entries into V50 entries. CreateCollection
 * builds a new list from the source, dropping entries whose send mode is Box, IP-address FAX or
 * SIP-FAX, and converting the rest with ConvertItem. MoveCollection reuses existing destination
 * slots instead of adding: from a start index it collects the slots flagged Appended or Modified
 * and overwrites them, in order, with qualifying Registered or Deleted source entries. ConvertItem
 * copies field by field into the nested objects that dest already provides. The Convert overloads
 * use a reflection copy instead and apply no send-mode filter.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV50.Common;
using CAbbrV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr;
using CCommLineV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CCommLine;
using CEmailInfoV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CEmailInfo;
using CEnumDefineV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine;
using CFtpServerModeV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CFtpServerMode;
using CInOutSideV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CInOutSide;
using CPaperCapabilityV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CPaperCapability;
using CResolutionCapabilityV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CResolutionCapability;
using CSendConfigurationV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CSendConfiguration;
using CSmbModeV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CSmbMode;
using CTimeAccessValueV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CTimeAccessValue;
using CTimerV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CTimer;
using CWebDavModeV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CWebDavMode;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address;
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV50.Address
{
    /// <summary>
    /// 短縮情報を変換するクラスです。
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// コレクションを生成します
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            // A foreach over a null sourceList throws NullReferenceException, so callers check for
            // null first, as DataDataToV42 does.
            CAbbrCollection tgtList = new CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source in sourceList)
            {
                // Declared inside the loop so every entry gets its own new object from
                // ConvertItem. If it were declared outside, every Add would put the same
                // overwritten instance into the list.
                DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr tgt = null;
                // _SendMode(送信モード) が変換可能な場合
                if (IsEnableSendMode(source))
                {
                    tgtList.Add(ConvertItem(source, ref tgt));
                }
            }
            return tgtList;
        }

        /// <summary>
        /// 現在、格納している変換後データに足りない部分だけを補う
        /// どのコレクションに合っているか不明のため、
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        /// <returns></returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {
            // Grows by one element per match through Array.Resize, which also creates the array on
            // the first call while it is still null.
            int[] EditFlagModifiedIndexs = null;
            int ModifiedCount = 0;
            // Counts the slots refilled so far and is also the return value.
            int j = 0;

            // 全部が更新の時には、処理無し
            if (intStartIndex > destList.Count - 1)
            {
                // Example: with destList.Count = 5 and intStartIndex = 5, the test 5 > 4 holds and
                // 0 is returned without touching either list.
                return j;
            }
            // Example: for start 2 with flags Registered, Modified, Appended, Deleted at indexes 2
            // to 5, the collected indexes are [3, 4] and ModifiedCount is 2.
            for (int i = intStartIndex; i <= destList.Count - 1; i++)
            {
                DataObjectV50.Device.Common.CEnumDefine.EEditFlag _EditFlag = destList[i].EditFlag;
                if (_EditFlag == CEnumDefineV50.EEditFlag.Appended || _EditFlag == CEnumDefineV50.EEditFlag.Modified)
                {
                    Array.Resize(ref EditFlagModifiedIndexs, ModifiedCount + 1);
                    EditFlagModifiedIndexs[ModifiedCount] = i;
                    ModifiedCount++;
                }
            }
            // No Appended or Modified slot means there is nothing to refill, so the source is not
            // read at all.
            if (ModifiedCount <= 0)
            {
                return j;
            }
            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr sourceItem in sourceList)
            {
                // Only source entries flagged Registered or Deleted are used. Entries with any
                // other flag fall through the switch untouched.
                switch (sourceItem.EditFlag)
                {
                    case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                    case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                        // _SendMode(送信モード)　は「Device：透過Box送信」「 IP-FAX、SIP-FAX」のみではない
                        if (IsEnableSendMode(sourceItem) && j < ModifiedCount)
                        {
                            // j counts up with each refilled slot. If more source entries qualify
                            // than slots were collected, the rest are not written.
                            CAbbrV50 tgtItem = destList[EditFlagModifiedIndexs[j]];
                            // tgtItem is non-null, so ConvertItem overwrites the existing object
                            // in place, including its EditFlag, and the list entry itself is not
                            // replaced.
                            ConvertItem(sourceItem, ref tgtItem);
                            j++;
                        }
                        break;
                }
            }
            // The count is never more than ModifiedCount. Example: with 2 slots and 3 qualifying
            // sources, the third source is not written and 2 is returned. Slots left unfilled keep
            // their old content.
            return j;
        }

        #region 個別の変換を行うメソッド
        /// <summary>
        /// 送信モードの確認
        /// </summary>
        /// <param name="source"></param>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source)
        {
            // The mode comes from the entry's own WhatIsMySendMode, not from a field read here.
            DataObjectV719.Device.Common.CEnumDefine.SendModeType sendModeType = source.WhatIsMySendMode();
            switch (sendModeType)
            {
                case DataObjectV719.Device.Common.CEnumDefine.SendModeType.Box:
                case DataObjectV719.Device.Common.CEnumDefine.SendModeType.IPAddressFax:
                case DataObjectV719.Device.Common.CEnumDefine.SendModeType.SipFax:
                    // 送信できない宛先だった
                    return false;
            }
            // Every mode other than the three listed counts as convertible, including any mode
            // this switch does not name.
            return true;
        }

        /// <summary>
        /// 短縮情報を変換します。
        /// </summary>
        /// <param name="source">送信元</param>
        /// <param name="dest">送信先</param>
        /// <returns>変換後の短縮情報</returns>
        public static CAbbrV50 ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source, ref CAbbrV50 dest)
        {
            // destがnullの場合、新たにインスタンスを生成する
            if (dest == null)
            {
                // A new object is created only when the caller passes null. Otherwise the caller's
                // object is overwritten and keeps any field this method does not set.
                dest = new CAbbrV50();
            }
            // Only an alias: writes through _dest land in the same object the caller receives
            // through ref and through the return value.
            CAbbrV50 _dest = dest;    // 参照変更

            _dest.AbbrNo = source.AbbrNo;
            _dest.Name = source.Name;
            _dest.SearchKey = source.SearchKey;
            _dest.IsWellUse = source.IsWellUse;
            _dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // UseReferLicence決め打ち
            _dest.ReferLicence = new DataObjectV50.Device.Address.Parameter.CReferLicence();
            // ReferLicence is replaced with a new object on every call, so a reused dest loses its
            // previous licence values. Only ReferPossibleLevel comes from the source; the mode is
            // fixed to "Level" and the group to "0".
            _dest.ReferLicence.UseReferLicence = "Level";
            // ReferPossibleLevel 参照権限レベル
            _dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            // 参照権限グループ番号
            _dest.ReferLicence.ReferGroupNo = "0";

            #region 送信設定
            // From here on the nested parts are read from dest and filled, not created. The method
            // depends on dest already supplying SendConfiguration and every sub-object below it.
            CSendConfigurationV50 _tmpSendConfiguration = _dest.SendConfiguration;
            _tmpSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            #region 通知方法
            DataObjectV50.Device.Address.Parameter.CNotificationMode _tmpNotificationMode = _tmpSendConfiguration.NotificationMode;
            _tmpNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            _tmpNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            // EmailInfo sits directly under SendConfiguration, not under NotificationMode,
            // although it is grouped with the notification fields.
            CEmailInfoV50 _tmpEmailInfo = _tmpSendConfiguration.EmailInfo;

            _tmpEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            _tmpEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            _tmpSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
            #endregion

            #region 通信手段
            #region 送信形態
            // Every transport variant below is copied whatever SendMode holds. This includes Box,
            // SIP-FAX and IP-FAX, because this method filters nothing by mode itself.
            DataObjectV50.Device.Address.Parameter.CAddressInfo _tmpAddressInfo = _tmpSendConfiguration.AddressInfo;
            _tmpAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            _tmpAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            #region ファイルシステム

            DataObjectV50.Device.Address.Parameter.CFtpServerMode _tmpFtpServerMode = _tmpAddressInfo.FtpServerMode;
            _tmpFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            _tmpFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            _tmpFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            _tmpFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            _tmpFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            _tmpFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            _tmpFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            _tmpFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            DataObjectV50.Device.Address.Parameter.CSmbMode _tmpSmbMode = _tmpAddressInfo.SmbMode;
            _tmpSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            _tmpSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            _tmpSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            _tmpSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            DataObjectV50.Device.Address.Parameter.CBoxMode _tmpBoxMode = _tmpAddressInfo.BoxMode;
            _tmpBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            _tmpBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            #endregion

            #region ファクス
            _tmpAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            #endregion
            #region インターネットファクス
            _tmpAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            #endregion

            #region SIP-FAX
            _tmpAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            #endregion

            #region IP-FAX
            DataObjectV50.Device.Address.Parameter.CIPAddressFaxMode _tmpIPAddressFaxMode = _tmpAddressInfo.IPAddressFaxMode;
            _tmpIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            _tmpIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            #endregion
            #region WebDAV
            DataObjectV50.Device.Address.Parameter.CWebDavMode _tmpWebDavMode = _tmpAddressInfo.WebDavMode;
            _tmpWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            _tmpWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            _tmpWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            _tmpWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            _tmpWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            _tmpWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            _tmpWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            #endregion

            // The short-code and group numbers referenced by the address, plus the S/MIME
            // certificate data, are copied as they are.
            _tmpAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            _tmpAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            _tmpAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            _tmpAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            _tmpAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            _tmpAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            _tmpAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            #endregion

            #endregion
            #endregion

            #region ファクス設定
            DataObjectV50.Device.Address.Parameter.CFaxConfiguration _tmpFaxConfiguration = _dest.FaxConfiguration;
            #region 通信タイプ
            _tmpFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            #endregion

            #region 通信制御
            DataObjectV50.Device.Address.Parameter.CFaxCommonMode _tmpFaxCommonMode = _tmpFaxConfiguration.FaxCommonMode;

            _tmpFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            CCommLineV50 _newCommLine = _tmpFaxCommonMode.CommLine;
            _newCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            _newCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            // Example: Line "Line3" is copied as "Line3" and CommLine is set to "None". Line
            // "Line1" leaves CommLine at whatever dest already held. Line is called with Equals,
            // so a null Line throws NullReferenceException.
            if (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") ||
                source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4"))
            {
                _newCommLine.CommLine = "None";
            }

            _tmpFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            _tmpFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            _tmpFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            CInOutSideV50 _tmpInOutSide = _tmpFaxCommonMode.InOutSide;
            _tmpInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            _tmpInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            _tmpFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            _tmpFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            #endregion

            #region 送信アカウント情報
            DataObjectV50.Device.Address.Parameter.CFaxSendMode _tmpFaxSendMode = _tmpFaxConfiguration.FaxSendMode;

            _tmpFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            _tmpFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            _tmpFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            _tmpFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            _tmpFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            CTimerV50 _tmpTimer = _tmpFaxSendMode.Timer;
            _tmpTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            // The hour and minute are copied as they are, with no range check.
            CTimeAccessValueV50 _tmpTimeAccessValue = _tmpTimer.TimeAccessValue;
            _tmpTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            _tmpTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            _tmpFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            _tmpFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            #endregion

            #region インターネットファクス設定
            DataObjectV50.Device.Address.Parameter.CCapability _tmpCapability = _tmpFaxConfiguration.IfaxMode.Capability;

            _tmpCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            #region 解像度
            CResolutionCapabilityV50 _tmpResolutionCapability = _tmpCapability.ResolutionCapability;
            //新配置中使用boolean型数值
            _tmpResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            _tmpResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            _tmpResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            _tmpResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            _tmpResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            #endregion

            CPaperCapabilityV50 _tmpPaperCapability = _tmpCapability.PaperCapability;
            _tmpPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            _tmpPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            _tmpPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            DataObjectV50.Device.Address.Parameter.CCompression _tmpCompression = _tmpCapability.Compression;
            _tmpCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            _tmpCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            _tmpCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            _tmpCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            #endregion
            #endregion


            // 印刷制御パラメータ情報は、各レイヤーにあるので、ここでは要らない

            // 認証情報
            _dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // Returns the same instance the caller's dest variable now holds.
            return dest;
        }

        //转换成boolean数值  空字符串为false
        private static bool ChengeBoolean(string strParam)
        {
            // Only the empty string gets special handling here. Convert.ToBoolean then returns
            // false for null, accepts "True" or "False" in any letter case, and throws
            // FormatException for anything else, such as "1" or "yes".
            if (strParam == "")
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }

        #endregion

        #region 旧バージョン処理
        #region 短縮情報を CAbbrCollectionに変換します。
        /// <summary>
        /// 短縮情報を CAbbrCollectionに変換します。
        /// </summary>
        /// <param name="sourceList">送信元</param>
        /// <returns>返還後の属性</returns>
        public static CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            // コレクション生成
            CAbbrCollection tgt = new CAbbrCollection();

            // Unlike CreateCollection, no send-mode filter is applied, so Box, IP-FAX and SIP-FAX
            // entries are converted too.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source in sourceList)
            {
                tgt.Add(Convert(source));
            }
            return tgt;
        }
        #endregion

        #region 短縮情報を変換します。
        /// <summary>
        /// 短縮情報を変換します。
        /// </summary>
        /// <param name="source">送信元</param>
        /// <returns>変換後の短縮情報</returns>
        public static CAbbrV50 Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source)
        {
            CAbbrV50 tgt = new CAbbrV50();
            // Defaults are applied first so that any property the reflection copy does not reach
            // keeps its default value.
            tgt.SetDefault(true);
            object target = tgt;
            // Copies source fields onto same-named target properties; target is boxed as object
            // because Transfer takes it by ref.
            CTransferByReflection.Transfer(source, ref target, CTransferByReflection.CopyMethod.FieldToProp);
            // EditFlag is set after the transfer, so the V50 value always comes from the mapped
            // V719 flag, whatever the copy left there.
            tgt.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return tgt;
        }
        #endregion
        #endregion
    }
}
