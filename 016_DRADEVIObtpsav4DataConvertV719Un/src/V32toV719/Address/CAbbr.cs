/*
 * Converts address book entries from the older V32 data objects into V719 entries.
 * CreateCollection walks the source list and drops each entry whose send mode is NotRegistered,
 * using IsEnableSendMode to decide. It hands every kept entry to ConvertItem with a null target,
 * so a fresh V719 entry is built for it. ConvertItem copies the basic fields, the send
 * configuration and the fax configuration member by member, fixes the reference licence to
 * level-based and marks the result Appended. ChengeBoolean turns the string resolution flags of
 * the source into booleans on the way.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V32toV719.Address
{
    public class CAbbr
    {
        /// <summary>
        /// 3.2アドレス帳から7.1アドレス帳に変換を行います(ファイル削除、フル取得）。
        /// </summary>
        /// <param name="sourceList">3.2アドレス帳のリストです。</param>
        /// <returns>7.1アドレス帳のリストです。</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection sourceList)
        {
            // Each call returns a new collection, so an empty source gives an empty result. A null
            // source list throws at the foreach, which is why the caller in CConvertDevice checks
            // for null first.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr source in sourceList)
            {
                // dest is reset to null on every pass so that ConvertItem allocates a new V719
                // entry each time. If the previous object were handed back in, it would be filled
                // again and the same instance added to destList more than once.
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest = null;
                // Only entries whose send mode is something other than NotRegistered are
                // converted, and skipped entries leave no gap. For example, five source entries
                // with two NotRegistered give a collection of three.
                if (IsEnableSendMode(source) == true)
                {
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return destList;
        }

        /// <summary>
        /// 配信先の判定を行います。
        /// </summary>
        /// <param name="source">アドレス帳</param>
        /// <returns>true：配信先の判定を必要とする, false：配信先の判定を必要としない</returns>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr source)
        {
            // The decision rests only on the send mode the entry reports: NotRegistered gives
            // false and every other value gives true.
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType SendModeType = source.WhatIsMySendMode();
            if (SendModeType == DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                SendModeType == DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                SendModeType == DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }
            else
            {
                return true;
            }
        }


        /// <summary>
        /// 3.2アドレス帳から7.1アドレス帳に変換を行います。
        /// </summary>
        /// <param name="source">変換前</param>
        /// <param name="dest">変換後</param>
        /// <returns>実行結果</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest)
        {
            // When the caller passes null, a new V719 entry is created, and because dest is a ref
            // parameter the caller's variable points at it too. When the caller passes an existing
            // entry, that object is filled in place and its earlier values are overwritten field
            // by field.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr();
            }
            // converted and dest name the same object, so every assignment below lands on the
            // object that is returned and that the caller's ref variable holds.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr converted = dest;

            // 基本情報設定
            converted.AbbrNo = source.AbbrNo;                               // 短縮番号
            converted.Name = source.Name;                                   // 登録名
            converted.SearchKey = source.SearchKey;                         // 検索キー
            converted.IsWellUse = source.IsWellUse;                         // 使用頻度
            converted.EnableCommunicationSetting = source.EnableCommunicationSetting; // 通信設定
            // 参照権/編集権設定
            converted.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CReferLicence();
            converted.ReferLicence.UseReferLicence = "Level";                             // 参照権/編集権設定：レベルによる許可 固定
            converted.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            // The reference group number is fixed to "0" for every converted entry, whatever the
            // source holds, alongside the fixed "Level" mode above.
            converted.ReferLicence.ReferGroupNo = "0";

            // 送信時設定
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CSendConfiguration dConfig = converted.SendConfiguration;
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter.CSendConfiguration sConfig = source.SendConfiguration;
            dConfig.SendGroup = sConfig.SendGroup;
            // 送信モード通知設定
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CNotificationMode dNotificationMode = dConfig.NotificationMode;
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter.CNotificationMode sNotificationMode = sConfig.NotificationMode;
            dNotificationMode.IsNotification = sNotificationMode.IsNotification;
            dNotificationMode.EmailMode.ToInfo = sNotificationMode.EmailMode.ToInfo;
            // メール情報
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CEmailInfo dEmailInfo = dConfig.EmailInfo;
            dEmailInfo.SubjectNo = sConfig.EmailInfo.SubjectNo;
            dEmailInfo.ContentsNo = sConfig.EmailInfo.ContentsNo;

            // アドレス帳転送時基本設定情報
            dConfig.TargetAddressType = sConfig.TargetAddressType;
            // アドレス情報
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CAddressInfo dAddrInfo = dConfig.AddressInfo;
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter.CAddressInfo sAddrInfo = sConfig.AddressInfo;
            // SendMode is copied as it is, and every address kind below is copied whichever mode
            // is selected, so settings for modes not in use carry over as well.
            dAddrInfo.SendMode = sAddrInfo.SendMode;
            // ・Eメール
            dAddrInfo.EmailMode.ToInfo = sAddrInfo.EmailMode.ToInfo;
            // ・FTPサーバー
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CFtpServerMode dFtpServer = dAddrInfo.FtpServerMode;
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter.CFtpServerMode sFtpServer = sAddrInfo.FtpServerMode;
            dFtpServer.User = sFtpServer.User;
            dFtpServer.Password = sFtpServer.Password;
            dFtpServer.Folder = sFtpServer.Folder;
            dFtpServer.Address = sFtpServer.Address;
            dFtpServer.PortNo = sFtpServer.PortNo;
            dFtpServer.IsProxy = sFtpServer.IsProxy;
            dFtpServer.IsAnonymous = sFtpServer.IsAnonymous;
            dFtpServer.IsPassive = sFtpServer.IsPassive;
            // ・SMB
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CSmbMode dSmbMode = dAddrInfo.SmbMode;
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter.CSmbMode sSmbMode = sAddrInfo.SmbMode;
            dSmbMode.Host = sSmbMode.Host;
            dSmbMode.User = sSmbMode.User;
            dSmbMode.Password = sSmbMode.Password;
            dSmbMode.Folder = sSmbMode.Folder;
            // ・ボックス
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CBoxMode dBoxMode = dAddrInfo.BoxMode;
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter.CBoxMode sBoxMode = sAddrInfo.BoxMode;
            dBoxMode.Name = sBoxMode.Name;
            dBoxMode.BoxID = sBoxMode.BoxID;
            // ・ローカルファクス
            dAddrInfo.FaxMode.PhoneNumber = sAddrInfo.FaxMode.PhoneNumber;
            // ・ifax
            dAddrInfo.IfaxMode.ToInfo = sAddrInfo.IfaxMode.ToInfo;
            // ・SIPファクス
            dAddrInfo.SipFaxMode.PhoneNumber = sAddrInfo.SipFaxMode.PhoneNumber;
            // ・IPアドレスファクス
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CIPAddressFaxMode dIPFax = dAddrInfo.IPAddressFaxMode;
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter.CIPAddressFaxMode sIPFax = sAddrInfo.IPAddressFaxMode;
            dIPFax.Host = sIPFax.Host;
            dIPFax.PortNo = sIPFax.PortNo;
            // ・WEBDAV
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CWebDavMode dWebDav = dAddrInfo.WebDavMode;
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter.CWebDavMode sWebDav = sAddrInfo.WebDavMode;
            dWebDav.Address = sWebDav.Address;
            dWebDav.Folder = sWebDav.Folder;
            dWebDav.IsProxy = sWebDav.IsProxy;
            dWebDav.IsSsl = sWebDav.IsSsl;
            dWebDav.Password = sWebDav.Password;
            dWebDav.PortNo = sWebDav.PortNo;
            dWebDav.User = sWebDav.User;
            // ・アドレス帳接続時の短縮番号
            dAddrInfo.AbbrNo = sAddrInfo.AbbrNo;
            // ・アドレス帳接続時のグループ短縮番号
            dAddrInfo.GroupAbbrNo = sAddrInfo.GroupAbbrNo;
            // ・アドレス帳に設定されているS/MIMEの証明書
            dAddrInfo.SmimeSetting.AddressNo = sAddrInfo.SmimeSetting.AddressNo;
            dAddrInfo.SmimeSetting.AddressType = sAddrInfo.SmimeSetting.AddressType;
            dAddrInfo.SmimeSetting.CertSize = sAddrInfo.SmimeSetting.CertSize;
            dAddrInfo.SmimeSetting.CertData = sAddrInfo.SmimeSetting.CertData;
            // ・ユーザー認証スキップログイン用SMIMEのメールアドレス
            dAddrInfo.SmimeData = sAddrInfo.SmimeData;

            // 各送信モード設定
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CFaxConfiguration dFaxConfig = converted.FaxConfiguration;
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter.CFaxConfiguration sFaxConfig = source.FaxConfiguration;
            // ・ネットワークファクスモード
            dFaxConfig.NetworkFaxMode.Model = sFaxConfig.NetworkFaxMode.Model;
            // ・ファクス共通モード
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CFaxCommonMode dFaxCommonMode = dFaxConfig.FaxCommonMode;
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter.CFaxCommonMode sFaxCommonMode = sFaxConfig.FaxCommonMode;
            dFaxCommonMode.FaxCapability = sFaxCommonMode.FaxCapability;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CCommLine dCommLine = dFaxCommonMode.CommLine;
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter.CCommLine sCommline = sFaxCommonMode.CommLine;
            dCommLine.IsAutoInfo = sCommline.IsAutoInfo;
            dCommLine.Line = sCommline.Line;
            dFaxCommonMode.IsOverseas = sFaxCommonMode.IsOverseas;
            dFaxCommonMode.IsEcmOFF = sFaxCommonMode.IsEcmOFF;
            dFaxCommonMode.IsV34ModemOFF = sFaxCommonMode.IsV34ModemOFF;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CInOutSide dInOutSide = dFaxCommonMode.InOutSide;
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter.CInOutSide sInOutSide = sFaxCommonMode.InOutSide;
            dInOutSide.Enable = sInOutSide.Enable;
            dInOutSide.Side = sInOutSide.Side;
            dFaxCommonMode.NumberOfOriginal = sFaxCommonMode.NumberOfOriginal;
            dFaxCommonMode.IsCheck = sFaxCommonMode.IsCheck;
            // ・ファクス送信モード
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CFaxSendMode dFaxSendMode = dFaxConfig.FaxSendMode;
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter.CFaxSendMode sFaxSendMode = sFaxConfig.FaxSendMode;
            dFaxSendMode.IsQuickSend = sFaxSendMode.IsQuickSend;
            dFaxSendMode.IsPasswordSend = sFaxSendMode.IsPasswordSend;
            dFaxSendMode.IsPollingSend = sFaxSendMode.IsPollingSend;
            dFaxSendMode.IsFCode = sFaxSendMode.IsFCode;
            dFaxSendMode.IdSend = sFaxSendMode.IdSend;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CTimer dTimer = dFaxSendMode.Timer;
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter.CTimer sTimer = sFaxSendMode.Timer;
            dTimer.IsEnable = sTimer.IsEnable;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CTimeAccessValue dTimeAccessValue = dTimer.TimeAccessValue;
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter.CTimeAccessValue sTimeAccessValue = sTimer.TimeAccessValue;
            dTimeAccessValue.Hour = sTimeAccessValue.Hour;
            dTimeAccessValue.Minute = sTimeAccessValue.Minute;
            dFaxSendMode.TxSUB = sFaxSendMode.TxSUB;
            dFaxSendMode.TxPWD = sFaxSendMode.TxPWD;
            // ・ifaxモード設定
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CCapability dIfaxCapability = dFaxConfig.IfaxMode.Capability;
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter.CCapability sIfaxCapability = sFaxConfig.IfaxMode.Capability;
            dIfaxCapability.IfaxCapability = sIfaxCapability.IfaxCapability;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CResolutionCapability dRC = dIfaxCapability.ResolutionCapability;
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter.CResolutionCapability sRC = sIfaxCapability.ResolutionCapability;
            // The V32 resolution flags are strings while the V719 ones are booleans, so each one
            // goes through ChengeBoolean. "True" gives true and an empty string gives false. Text
            // that is not a boolean word throws a FormatException, which leaves dest partly filled
            // and stops the conversion of the whole collection.
            dRC.IsResol200_100 = ChengeBoolean(sRC.Resol200_100);
            dRC.IsResol200_200 = ChengeBoolean(sRC.Resol200_200);
            dRC.IsResol300_300 = ChengeBoolean(sRC.Resol300_300);
            dRC.IsResol400_400 = ChengeBoolean(sRC.Resol400_400);
            dRC.IsResol600_600 = ChengeBoolean(sRC.Resol600_600);
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CPaperCapability dPC = dIfaxCapability.PaperCapability;
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter.CPaperCapability sPC = sIfaxCapability.PaperCapability;
            dPC.IsFaxOriginalWidth1 = sPC.IsFaxOriginalWidth1;
            dPC.IsFaxOriginalWidth2 = sPC.IsFaxOriginalWidth2;
            dPC.IsFaxOriginalWidth3 = sPC.IsFaxOriginalWidth3;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CCompression dCompression = dIfaxCapability.Compression;
            DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.Parameter.CCompression sCompression = sIfaxCapability.Compression;
            dCompression.IsMh = sCompression.IsMh;
            dCompression.IsMr = sCompression.IsMr;
            dCompression.IsMmr = sCompression.IsMmr;
            dCompression.IsJbig = sCompression.IsJbig;

            // 差分情報
            converted.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended;

            return dest;
        }

        /// <summary>
        /// An empty string is handled first because Convert.ToBoolean throws a FormatException on
        /// it, while a null string reaches Convert.ToBoolean and comes back false. "true" or
        /// "FALSE", in any letter case and with surrounding white space, parse normally, and
        /// anything else, such as "1", throws.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            bool bRet;
            if (strParam == "")
            {
                bRet = false;
            }
            else
            {
                bRet = Convert.ToBoolean(strParam);
            }
            return bRet;
        }
    }
}
