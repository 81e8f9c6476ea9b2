/*
 * Converts V719 address-book entries into V53 entries. CreateCollection drops entries whose send
 * mode is I-fax, IP-address fax or SIP fax and maps the rest field by field through ConvertItem.
 * MoveCollection writes converted source entries in order into existing destination slots flagged
 * Appended at or after a start index, and returns how many it filled. The two Convert overloads
 * are a separate path: they copy every entry by reflection onto a defaulted V53 object, with no
 * send-mode filter. Every path finishes by mapping the edit flag through CCommon.GetEditFlag.
 */
using System;
using System.Text;

using _V719 = DRADEVIO.bt.psa.v4.DataObjectV719;
using _V53 = DRADEVIO.bt.psa.v4.DataObjectV53;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV53.Address
{
    /// <summary>
    /// 宛先アドレスクラスV53へ変換処理クラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// CollectionをV53に変換する
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static _V53.Device.Address.CAbbrCollection CreateCollection(_V719.Device.Address.CAbbrCollection sourceList)
        {
            // The result can be shorter than the source, because entries rejected by
            // IsEnableSendMode are left out; an empty source gives an empty collection.
            _V53.Device.Address.CAbbrCollection dest = new _V53.Device.Address.CAbbrCollection();
            foreach (_V719.Device.Address.CAbbr item in sourceList)
            {
                // Passing null makes ConvertItem build a fresh V53 entry on each iteration, so no
                // two added items share an object.
                _V53.Device.Address.CAbbr destOne = null;
                if (IsEnableSendMode(item))
                {
                    // スキャンに対応した宛先に限り返却する
                    dest.Add(CAbbr.ConvertItem(item, ref destOne));
                }
            }
            return dest;
        }


        /// <summary>
        /// CollectionをV53 Collectionに変換する
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <param name="destList">変換先</param>
        /// <param name="intStartIndex">変換先Collectionの変換開始位置</param>
        /// <returns>変換後項目数</returns>
        public static int MoveCollection(_V719.Device.Address.CAbbrCollection sourceList, ref _V53.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // This array holds the indices of the destination slots that may be overwritten. It
            // stays null until the first match and grows by one element per match.
            int[] intIndexAdd = null;
            int intCountAdd = 0;    // カウント
            // This counter is both the position in intIndexAdd of the next slot to fill and the
            // method's return value.
            int intCountNext = 0;   // カウント

            // The scan runs only when intStartIndex is within the list. With Count 10 it runs
            // for a start of 0 to 9; a start of 10 or more, or an empty list, returns 0 with
            // nothing changed.
            if (intStartIndex <= destList.Count - 1)
            {
                // 新規項目数を求める
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // 編集済みの場合は対象外
                    _V53.Device.Common.CEnumDefine.EEditFlag flag = destList[i].EditFlag;
                    // Only slots whose flag is Appended are recorded; slots with any other flag
                    // are never touched by this method.
                    if (flag == _V53.Device.Common.CEnumDefine.EEditFlag.Appended ||
                        flag == _V53.Device.Common.CEnumDefine.EEditFlag.Appended)
                    {
                        // 5.3では新規追加のみ
                        Array.Resize(ref intIndexAdd, intCountAdd + 1);
                        // For example, with Count 5, a start of 1 and Appended slots at 2 and 4,
                        // the scan leaves intIndexAdd as {2, 4} and intCountAdd as 2.
                        intIndexAdd[intCountAdd] = i;
                        intCountAdd++;
                    }
                }

                // With no Appended slot the source is never scanned, and the method returns 0.
                if (intCountAdd > 0)
                {
                    // 編集がある場合
                    foreach (_V719.Device.Address.CAbbr item in sourceList)
                    {
                        // 新規追加と編集可能のデータのみ遷移させる
                        switch (item.EditFlag)
                        {
                            // Source entries whose flag is not one of these three fall through the
                            // switch without using up a slot.
                            case _V719.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case _V719.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case _V719.Device.Common.CEnumDefine.EEditFlag.Appended:
                                // Qualifying source entries beyond intCountAdd are not written.
                                if (IsEnableSendMode(item) && intCountNext < intCountAdd)
                                {
                                    // 対応項目のみ
                                    _V53.Device.Address.CAbbr org = destList[intIndexAdd[intCountNext]];
                                    // Because org is not null, ConvertItem fills the existing slot
                                    // object in place, including its EditFlag. Continuing the
                                    // example, the first qualifying source entry lands in
                                    // destList[2] and the second in destList[4]; a third is
                                    // ignored and the method returns 2.
                                    CAbbr.ConvertItem(item, ref org);
                                    intCountNext++;
                                }
                                break;
                        }
                    }
                }
            }

            // The count is never larger than the number of Appended slots found, and it is 0 when
            // the start index lies past the end.
            return intCountNext;
        }


        /// <summary>
        /// 対応送信モードのアドレスか
        /// </summary>
        /// <param name="source">変換元宛先オブジェクト</param>
        /// <returns></returns>
        private static bool IsEnableSendMode(_V719.Device.Address.CAbbr source)
        {
            // The entry's own WhatIsMySendMode result is the only input to the decision.
            _V719.Device.Common.CEnumDefine.SendModeType mode = source.WhatIsMySendMode();

            // Only these three modes are rejected; every other mode, including any not named here,
            // is accepted.
            if (mode == _V719.Device.Common.CEnumDefine.SendModeType.Ifax
             || mode == _V719.Device.Common.CEnumDefine.SendModeType.IPAddressFax
             || mode == _V719.Device.Common.CEnumDefine.SendModeType.SipFax)
            {
                return false;
            }
            return true;
        }


        /// <summary>
        /// V53に変換する
        /// </summary>
        /// <param name="source">変換元宛先オブジェクト</param>
        /// <param name="dest">変換先オブジェクト</param>
        /// <returns>変換後宛先オブジェクト</returns>
        public static _V53.Device.Address.CAbbr ConvertItem(_V719.Device.Address.CAbbr source, ref _V53.Device.Address.CAbbr dest)
        {
            // A null dest gets a new entry that is handed back through the ref. A non-null dest is
            // overwritten in place, which MoveCollection relies on.
            if (dest == null)
            {
                dest = new _V53.Device.Address.CAbbr();
            }

            _V53.Device.Address.CAbbr abbr = (_V53.Device.Address.CAbbr)dest;

            // アドレス帳
            abbr.AbbrNo = source.AbbrNo;
            abbr.Name = source.Name;
            abbr.SearchKey = source.SearchKey;
            abbr.IsWellUse = source.IsWellUse;
            abbr.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // リファーモード
            abbr.ReferLicence = new _V53.Device.Address.Parameter.CReferLicence();
            // The refer licence is always replaced with a new object. Its use mode is fixed to
            // "Level" and its group number to "0", and only the possible level comes from the
            // source.
            abbr.ReferLicence.UseReferLicence = "Level";
            abbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            abbr.ReferLicence.ReferGroupNo = "0";
            // 送信設定
            _V53.Device.Address.Parameter.CSendConfiguration des_send = (_V53.Device.Address.Parameter.CSendConfiguration)abbr.SendConfiguration;
            des_send.SendGroup = source.SendConfiguration.SendGroup;
            // 送信設定-通知モード
            _V53.Device.Address.Parameter.CNotificationMode des_notification_mode = (_V53.Device.Address.Parameter.CNotificationMode)des_send.NotificationMode;
            des_notification_mode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            des_notification_mode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            // 送信設定-メール情報
            _V53.Device.Address.Parameter.CEmailInfo des_email_info = (_V53.Device.Address.Parameter.CEmailInfo)des_send.EmailInfo;
            des_email_info.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            des_email_info.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            // 送信設定-アドレス情報
            des_send.TargetAddressType = source.SendConfiguration.TargetAddressType;
            _V53.Device.Address.Parameter.CAddressInfo des_address = (_V53.Device.Address.Parameter.CAddressInfo)des_send.AddressInfo;
            // The blocks for each mode that follow are copied whatever SendMode holds, so dest
            // receives the FTP, SMB, box, fax, I-fax, SIP fax, IP fax and WebDAV settings
            // together.
            des_address.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            des_address.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            // 送信設定-アドレス情報-FTPサーバ情報
            _V53.Device.Address.Parameter.CFtpServerMode des_ftp = (_V53.Device.Address.Parameter.CFtpServerMode)des_address.FtpServerMode;
            des_ftp.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            des_ftp.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            des_ftp.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            des_ftp.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            des_ftp.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            des_ftp.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            des_ftp.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            des_ftp.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            // 送信設定-アドレス情報-SMB情報
            _V53.Device.Address.Parameter.CSmbMode des_smb = (_V53.Device.Address.Parameter.CSmbMode)des_address.SmbMode;
            des_smb.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            des_smb.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            des_smb.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            des_smb.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            // 送信設定-アドレス情報-ボックス情報
            _V53.Device.Address.Parameter.CBoxMode des_box = (_V53.Device.Address.Parameter.CBoxMode)des_address.BoxMode;
            des_box.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            des_box.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            // 送信設定-アドレス情報-ファクス情報
            _V53.Device.Address.Parameter.CFaxMode des_fax = (_V53.Device.Address.Parameter.CFaxMode)des_address.FaxMode;
            des_fax.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            // 送信設定-アドレス情報-I-ファクス情報
            _V53.Device.Address.Parameter.CIfaxMode des_ifax = (_V53.Device.Address.Parameter.CIfaxMode)des_address.IfaxMode;
            des_ifax.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            // 送信設定-アドレス情報-sipファクス情報
            _V53.Device.Address.Parameter.CSipFaxMode des_sipfax = (_V53.Device.Address.Parameter.CSipFaxMode)des_address.SipFaxMode;
            des_sipfax.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            // 送信設定-アドレス情報-IPアドレスファクス情報
            _V53.Device.Address.Parameter.CIPAddressFaxMode des_ipfax = (_V53.Device.Address.Parameter.CIPAddressFaxMode)des_address.IPAddressFaxMode;
            des_ipfax.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            des_ipfax.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            // 送信設定-アドレス情報-WebDAV情報
            _V53.Device.Address.Parameter.CWebDavMode des_webdav = (_V53.Device.Address.Parameter.CWebDavMode)des_address.WebDavMode;
            des_webdav.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            des_webdav.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            des_webdav.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            des_webdav.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            des_webdav.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            des_webdav.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            des_webdav.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            // 送信設定-アドレス情報
            des_address.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            des_address.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            // 送信設定-アドレス情報-S/MIME設定
            _V53.Device.Address.Parameter.CSmimeSetting des_smime = (_V53.Device.Address.Parameter.CSmimeSetting)des_address.SmimeSetting;
            des_smime.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            des_smime.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            des_smime.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            des_smime.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            // 送信設定-アドレス情報-S/MIMEデータ
            des_address.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            // ファクス設定
            _V53.Device.Address.Parameter.CFaxConfiguration des_fax_conf = (_V53.Device.Address.Parameter.CFaxConfiguration)abbr.FaxConfiguration;
            // ファクス設定-ネットワークファクスモード
            _V53.Device.Address.Parameter.CNetworkFaxMode des_network_fax = (_V53.Device.Address.Parameter.CNetworkFaxMode)des_fax_conf.NetworkFaxMode;
            des_network_fax.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            // ファクス設定-ファクス通信共通設定
            _V53.Device.Address.Parameter.CFaxCommonMode des_fax_common = (_V53.Device.Address.Parameter.CFaxCommonMode)des_fax_conf.FaxCommonMode;
            des_fax_common.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            // ファクス設定-ファクス通信共通設定-通信ライン
            _V53.Device.Address.Parameter.CCommLine des_comm_line = (_V53.Device.Address.Parameter.CCommLine)des_fax_common.CommLine;
            des_comm_line.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            des_comm_line.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            // ファクス設定-ファクス通信共通設定
            des_fax_common.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            des_fax_common.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            des_fax_common.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            // ファクス設定-ファクス通信共通設定-リバーサル設定
            _V53.Device.Address.Parameter.CInOutSide des_inout = (_V53.Device.Address.Parameter.CInOutSide)des_fax_common.InOutSide;
            des_inout.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            des_inout.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            // ファクス設定-ファクス通信共通設定
            des_fax_common.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            des_fax_common.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            // ファクス設定-ファクス送信設定
            _V53.Device.Address.Parameter.CFaxSendMode des_fax_send = (_V53.Device.Address.Parameter.CFaxSendMode)des_fax_conf.FaxSendMode;
            des_fax_send.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            des_fax_send.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            des_fax_send.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            des_fax_send.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            des_fax_send.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            // ファクス設定-ファクス送信設定-定時送信情報
            _V53.Device.Address.Parameter.CTimer des_timer = (_V53.Device.Address.Parameter.CTimer)des_fax_send.Timer;
            des_timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            _V53.Device.Address.Parameter.CTimeAccessValue des_time = (_V53.Device.Address.Parameter.CTimeAccessValue)des_timer.TimeAccessValue;
            des_time.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            des_time.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            des_fax_send.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            des_fax_send.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            // ファクス設定-Iファクスモード-Capability
            _V53.Device.Address.Parameter.CCapability des_capa = (_V53.Device.Address.Parameter.CCapability)des_fax_conf.IfaxMode.Capability;
            des_capa.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            _V53.Device.Address.Parameter.CResolutionCapability des_capa_resol = (_V53.Device.Address.Parameter.CResolutionCapability)des_capa.ResolutionCapability;
            // The five resolution values are strings in the source and are turned into booleans
            // through ChengeBoolean. The paper and compression values below are assigned directly.
            des_capa_resol.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            des_capa_resol.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            des_capa_resol.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            des_capa_resol.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            des_capa_resol.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            _V53.Device.Address.Parameter.CPaperCapability des_capa_paper = (_V53.Device.Address.Parameter.CPaperCapability)des_capa.PaperCapability;
            des_capa_paper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            des_capa_paper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            des_capa_paper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            _V53.Device.Address.Parameter.CCompression des_capa_compress = (_V53.Device.Address.Parameter.CCompression)des_capa.Compression;
            des_capa_compress.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            des_capa_compress.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            des_capa_compress.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            des_capa_compress.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            // 子クラス以外
            abbr.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV53.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }


        /// <summary>
        /// 文字列"bool"を"bool値"に変換
        /// </summary>
        /// <param name="strParam">値を持つ文字列</param>
        /// <returns></returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string gives false. Otherwise Convert.ToBoolean accepts "True" or "False"
            // in any letter case, returns false for null and throws FormatException for other
            // text.
            if (strParam == "")
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }


        /// <summary>
        /// CollectionをV53に変換する
        /// </summary>
        /// <param name="sourceList">変換元オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static _V53.Device.Address.CAbbrCollection Convert(_V719.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this overload converts every source entry without the
            // send-mode filter.
            _V53.Device.Address.CAbbrCollection dest = new _V53.Device.Address.CAbbrCollection();
            foreach (_V719.Device.Address.CAbbr item in sourceList)
            {
                // This call resolves to the single-entry Convert overload below, not to
                // ConvertItem.
                dest.Add(CAbbr.Convert(item));
            }
            return dest;
        }


        /// <summary>
        /// V53に変換する
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static _V53.Device.Address.CAbbr Convert(_V719.Device.Address.CAbbr source)
        {
            _V53.Device.Address.CAbbr dest = new _V53.Device.Address.CAbbr();
            // SetDefault runs before the reflection copy, so any member the copy does not set
            // keeps the value SetDefault gave it.
            dest.SetDefault(true);

            // Propertyを値コピー
            object obj = (object)dest;
            // The copy has to change dest in place through obj, because the method returns dest
            // and never reads obj. The EditFlag assigned next overrides anything the copy wrote to
            // that member.
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.FieldToProp);

            //変換後の項目設定
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV53.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
