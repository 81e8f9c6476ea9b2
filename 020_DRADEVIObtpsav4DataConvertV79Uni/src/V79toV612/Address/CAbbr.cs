/*
 * Converts address book entries from the older data objects to the newer ones, in three ways.
 * CreateCollection builds a new list from the entries that pass IsEnableSendMode, mapping each one
 * with ConvertItem. MoveCollection runs the same filter and mapping but writes the kept source
 * entries over existing destination entries from a start index onward. Convert copies every entry
 * by reflection onto defaulted objects, with no filtering. Every path sets EditFlag last, from the
 * source flag through CCommon.GetEditFlag.
 */
using System;
using System.Linq;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV612.Address
{
    /// <summary>
    /// 宛先表更新データ変換クラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// コレクションデータ作成
        /// </summary>
        /// <param name="sourceList">コレクション(変換元)</param>
        /// <returns>コレクション(変換先)</returns>
        public static DataObjectV612.Device.Address.CAbbrCollection CreateCollection(DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            DataObjectV612.Device.Address.CAbbrCollection retCollection = new DataObjectV612.Device.Address.CAbbrCollection();
            // sourceList must be non-null, because the foreach needs it; an empty list yields an
            // empty collection.
            foreach (DataObjectV79.Device.Address.CAbbr sorceData in sourceList)
            {
                // destData is reset to null on each pass, so ConvertItem creates a fresh entry
                // instead of overwriting the previous one.
                DataObjectV612.Device.Address.CAbbr destData = null;
                // 新配備PlugIn以上でサポートしないSendModeは除外するよう変更
                if (IsEnableSendMode(sorceData))
                {
                    // Entries rejected by IsEnableSendMode are left out, so the result can be
                    // shorter than the source and positions no longer match the source. The kept
                    // entries stay in source order.
                    retCollection.Add(ConvertItem(sorceData, ref destData));
                }
            }
            return retCollection;
        }

        /// <summary>
        /// コレクションデータ追加
        /// </summary>
        /// <param name="sourceList">コレクション(変換元)</param>
        /// <param name="destList">コレクション(変換先)</param>
        /// <param name="intStartIndex">変換先データコレクション追加位置</param>
        /// <returns>変換先データ件数</returns>
        public static int MoveCollection(
            DataObjectV79.Device.Address.CAbbrCollection sourceList,
            ref DataObjectV612.Device.Address.CAbbrCollection destList,
            int intStartIndex)
        {
            // 更新箇所の絶対要素を求める
            int[] updateCount = null;
            // updateCount holds the destination indexes that may be overwritten, and updatecount
            // is how many it holds. The array grows by one for each recorded index.
            int updatecount = 0;

            // 何件更新するか確認する
            int convertedDataCount = 0;

            // destListTemp refers to the same collection as destList, so entries edited below
            // change inside the caller's list. The list itself is never replaced, and its length
            // does not change. When intStartIndex is at or past the end, nothing is recorded and
            // the method returns 0.
            DataObjectV612.Device.Address.CAbbrCollection destListTemp = destList;

            // 1 . 更新箇所を判断する （変換後リスト）
            if (intStartIndex < destListTemp.Count)
            {
                // 更新する場所を配列で記しておく。
                for (int index = intStartIndex; index <= (destListTemp.Count - 1); index++)
                {
                    DataObjectV612.Device.Common.CEnumDefine.EEditFlag flag = destListTemp[index].EditFlag;

                    // Only destination entries flagged Registered or Modified become slots; an
                    // entry with any other flag is neither overwritten nor counted.
                    if (flag == DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered || flag == DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        // 更新する場所を記していく。
                        int[] buf = updateCount;
                        // The array grows by making a new one that is one longer and copying the
                        // old contents into it. Math.Min always picks buf.Length here, because buf
                        // holds exactly updatecount items. For example, after slots 2 and 4 are
                        // recorded the array is [2, 4] and updatecount is 2.
                        updateCount = new int[updatecount + 1];
                        if (buf != null) Array.Copy(buf, updateCount, Math.Min((updatecount + 1), buf.Length));
                        updateCount[updatecount] = index;
                        updatecount++;
                    }
                }
                // 更新数が０以上なら
                if (updatecount > 0)
                {
                    // 更新する件数を調査していく。
                    foreach (DataObjectV79.Device.Address.CAbbr sourceData in sourceList)
                    {
                        DataObjectV79.Device.Common.CEnumDefine.EEditFlag flag = sourceData.EditFlag;

                        // A source entry qualifies when flagged Registered, Appended or Modified.
                        // This is a wider set than the destination check, which does not accept
                        // Appended.
                        if (flag == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered ||
                            flag == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended ||
                            flag == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified)
                        {
                            // 新配備PlugIn以上でサポートしないSendModeは除外するよう変更
                            if (IsEnableSendMode(sourceData))
                            {
                                // Kept source entries fill the recorded slots in order. Once
                                // every recorded slot is used, the remaining entries are not
                                // written in place.
                                if (convertedDataCount >= updatecount) break;
                                // destData is non-null, so ConvertItem overwrites this existing
                                // entry in place. Example: a destination of five entries,
                                // intStartIndex 2, and flags Registered, something else, Modified
                                // at indexes 2 to 4 gives slots [2, 4]. Three qualifying source
                                // entries then write to entries 2 and 4, and the third stops the
                                // loop.
                                DataObjectV612.Device.Address.CAbbr destData = destList[updateCount[convertedDataCount]];

                                // 更新する。
                                ConvertItem(sourceData, ref destData);

                                convertedDataCount++;
                            }
                        }
                    }
                }
            }
            // The result is the number of entries written, which is the smaller of the slot count
            // and the qualifying source count; in the example above it is 2.
            return convertedDataCount;
        }

        /// <summary>
        /// 新配備PlugIn以上でサポートしないSendModeは除外かを調査する。-true.除外しない, -false.除外する
        /// </summary>
        /// <param name="source">宛先表更新情報</param>
        /// <returns>PlugIn以上で除外かどうか</returns>
        private static bool IsEnableSendMode(DataObjectV79.Device.Address.CAbbr source)
        {
            // The send mode comes from the source entry's own WhatIsMySendMode. A false result
            // makes CreateCollection and MoveCollection skip the entry; Convert never calls this
            // check.
            DataObjectV79.Device.Common.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();

            // 新配備PlugIn以上で宛先は、Mailbox Jobproxy WSD送信をサポートされない
            if (sendMode == DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered ||  // Mailbox 送信
                sendMode == DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered ||   // Jobproxy送信
                sendMode == DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered)    // WSD送信
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// データ項目変換
        /// データの変換をメソッドのみ分担する。
        /// </summary>
        /// <param name="source">宛先表更新情報(変換前)</param>
        /// <param name="dest">宛先表更新情報(変換後)</param>
        /// <returns>宛先表更新情報(変換後)</returns>
        public static DataObjectV612.Device.Address.CAbbr ConvertItem(DataObjectV79.Device.Address.CAbbr source, ref DataObjectV612.Device.Address.CAbbr dest)
        {
            // A null dest gets a new entry. A non-null dest is overwritten in place. Either way
            // the same object is returned and left in the ref, so callers may use either one.
            if (dest == null)
            {
                dest = new DataObjectV612.Device.Address.CAbbr();
            }


            // オンライン->新配備PlugIn設計書に記載の定義値で割り当てる
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is the only nested object replaced here. UseReferLicence and
            // ReferGroupNo get fixed values whatever the source holds, and only the referral level
            // comes from the source.
            dest.ReferLicence = new DataObjectV612.Device.Address.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            // 送信設定　
            DataObjectV612.Device.Address.Parameter.CSendConfiguration sendConfiguration = dest.SendConfiguration;

            // From here on, nested objects are read from dest and written through. Both dest and
            // the source must therefore already hold SendConfiguration and every child object used
            // below, or a NullReferenceException is thrown.
            sendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            // 送信設定	通知方法　
            DataObjectV612.Device.Address.Parameter.CNotificationMode notificationMode = sendConfiguration.NotificationMode;

            notificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            notificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            //　送信設定	通知方法　メールモード　件名/本文設定　
            DataObjectV612.Device.Address.Parameter.CEmailInfo emailInfo = sendConfiguration.EmailInfo;

            emailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            emailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            // 送信設定	送信宛先アドレスの種別　
            sendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // 送信設定	送信宛先アドレス　　
            DataObjectV612.Device.Address.Parameter.CAddressInfo addressInfo = sendConfiguration.AddressInfo;

            // 送信設定	送信宛先アドレス　　共通
            addressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            addressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // 送信設定	送信宛先アドレス　　　FTP
            DataObjectV612.Device.Address.Parameter.CFtpServerMode ftpServerMode = addressInfo.FtpServerMode;

            ftpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            ftpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            ftpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            ftpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            ftpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            ftpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            ftpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            ftpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            // 送信設定	送信宛先アドレス　　SMB
            DataObjectV612.Device.Address.Parameter.CSmbMode smbMode = addressInfo.SmbMode;

            smbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            smbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            smbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            smbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            // 送信設定	送信宛先アドレス　　ボックス
            DataObjectV612.Device.Address.Parameter.CBoxMode boxMode = addressInfo.BoxMode;

            boxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            boxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            // 送信設定	送信宛先アドレス　　ファクス番号
            addressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            // 送信設定	送信宛先アドレス　　インターネットFAX
            addressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            // 送信設定	送信宛先アドレス　　SIPFAX送信
            addressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            // 送信設定	送信宛先アドレス　　WSD送信
            DataObjectV612.Device.Address.Parameter.CIPAddressFaxMode ipAddressFaxMode = addressInfo.IPAddressFaxMode;

            ipAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            ipAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            // 送信設定	送信宛先アドレス　　WEBDAV
            DataObjectV612.Device.Address.Parameter.CWebDavMode webDavMode = addressInfo.WebDavMode;

            webDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            webDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            webDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            webDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            webDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            webDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            webDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // 送信設定　送信宛先アドレス　共用項目
            addressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            addressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            addressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            addressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            addressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            addressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            addressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // The fax settings follow the same pattern: each nested object already on dest is
            // filled field by field from the matching source object.
            DataObjectV612.Device.Address.Parameter.CFaxConfiguration faxConfiguration = dest.FaxConfiguration;

            faxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            DataObjectV612.Device.Address.Parameter.CFaxCommonMode faxCommonMode = faxConfiguration.FaxCommonMode;

            faxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            DataObjectV612.Device.Address.Parameter.CCommLine commLine = faxCommonMode.CommLine;

            commLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            commLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            faxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            faxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            faxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            DataObjectV612.Device.Address.Parameter.CInOutSide inOutSide = faxCommonMode.InOutSide;

            inOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            inOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            faxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            faxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            DataObjectV612.Device.Address.Parameter.CFaxSendMode faxSendMode = faxConfiguration.FaxSendMode;

            faxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            faxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            faxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            faxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            faxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            DataObjectV612.Device.Address.Parameter.CTimer timer = faxSendMode.Timer;

            timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            DataObjectV612.Device.Address.Parameter.CTimeAccessValue timeAccessValue = timer.TimeAccessValue;

            timeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            timeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            faxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            faxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            DataObjectV612.Device.Address.Parameter.CCapability capability = faxConfiguration.IfaxMode.Capability;

            capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            DataObjectV612.Device.Address.Parameter.CResolutionCapability resolutionCapability = capability.ResolutionCapability;

            // The resolution flags are strings in the source and booleans in the target.
            // ChengeBoolean maps an empty string to false and parses any other text, so bad text
            // here stops the whole conversion of this entry.
            resolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            resolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            resolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            resolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            resolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            DataObjectV612.Device.Address.Parameter.CPaperCapability paperCapability = capability.PaperCapability;

            paperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            paperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            paperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            DataObjectV612.Device.Address.Parameter.CCompression compression = capability.Compression;

            compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // EditFlag is mapped through GetEditFlag rather than copied, and it is set after every
            // other field.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// トグル値取得
        /// </summary>
        /// <param name="strParam">変換元の値</param>
        /// <returns>bool値</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string would make Convert.ToBoolean throw FormatException, so it is mapped
            // to false first. A null string also gives false, since Convert.ToBoolean returns
            // false for null.
            if (strParam == "")
            {
                // 空文字はfalse
                return false;
            }
            else
            {
                // Any other text must read True or False, in any case and with surrounding spaces
                // allowed; otherwise FormatException propagates out of ConvertItem.
                return System.Convert.ToBoolean(strParam);
            }
        }

        /// <summary>
        /// データ情報変換(データを一括で)
        /// </summary>
        /// <param name="sourceList">変換元データ</param>
        /// <returns>変換後データ</returns>
        public static DataObjectV612.Device.Address.CAbbrCollection Convert(DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            DataObjectV612.Device.Address.CAbbrCollection destList = new DataObjectV612.Device.Address.CAbbrCollection();

            foreach (DataObjectV79.Device.Address.CAbbr sorceData in sourceList)
            {
                // Unlike CreateCollection, no send mode filter applies here, so the result has
                // exactly one entry per source entry, in the same order.
                destList.Add(Convert(sorceData));
            }

            return destList;
        }

        /// <summary>
        /// データ情報変換(一つだけ)
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <returns>変換後データ</returns>
        public static DataObjectV612.Device.Address.CAbbr Convert(DataObjectV79.Device.Address.CAbbr source)
        {
            DataObjectV612.Device.Address.CAbbr retAbbr = new DataObjectV612.Device.Address.CAbbr();
            // SetDefault runs before the transfer, so the copied values overwrite the defaults.
            // Target members the transfer does not set keep their default values.
            retAbbr.SetDefault(true);

            object transferTarget = retAbbr;
            // Transfer takes the target as a ref object, but the method returns retAbbr, so the
            // copied values have to land on that same object.
            CTransferByReflection.Transfer(source, ref transferTarget, CTransferByReflection.CopyMethod.FieldToProp);

            // EditFlag is assigned after the transfer, so the mapped flag replaces any value the
            // reflection copy wrote.
            retAbbr.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return retAbbr;
        }
    }
}
