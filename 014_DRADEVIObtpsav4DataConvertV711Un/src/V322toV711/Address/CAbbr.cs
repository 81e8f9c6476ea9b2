/*
 * Converts V3.2.2 address-book abbreviation entries into V7.1.1 ones. ConvertItem maps one entry:
 * it copies common data, the send settings for each transport, S/MIME data, the fax configuration
 * and the edit flag into a destination entry, creating that entry when none is given.
 * CreateCollection builds a fresh collection of new entries. MoveCollection instead overwrites
 * entries that already sit in an existing destination collection. Both skip entries that
 * IsEnableSendMode rejects, so the result can hold fewer entries than the source.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Common;
using SourceAddress = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address;
using SourceEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine;
using CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine;
using DestAbbr = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr;
using DestAbbrCollection = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbrCollection;
using SendModeType = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.SendModeType;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V322toV711.Address
{
    /// <summary>
    /// 短縮クラス
    /// </summary>
    public class CAbbr
    {
        #region メソッド
        /// <summary>
        /// コレクションを作成
        /// </summary>
        /// <param name="sourceList">コンバート元リスト</param>
        /// <returns>作成したリスト</returns>
        public static DestAbbrCollection CreateCollection(SourceAddress.CAbbrCollection sourceList)
        {
            DestAbbrCollection dest = new DestAbbrCollection();

            // A null sourceList makes the foreach throw NullReferenceException. An empty one
            // yields an empty collection.
            foreach (SourceAddress.CAbbr source in sourceList)
            {
                // 送信モードでないものは送信をせず、データ件数を減らす
                DestAbbr dataDest = null;
                if (IsEnableSendMode(source))
                {
                    // dataDest is reset to null on every pass, so ConvertItem allocates a new
                    // destination entry for each kept source entry. Kept entries stay in source
                    // order.
                    dest.Add(ConvertItem(source, ref dataDest));
                }
            }

            return dest;
        }

        /// <summary>
        /// リストを詰め直す
        /// </summary>
        /// <param name="sourceList">コンバート元リスト</param>
        /// <param name="destList">コンバート後リスト</param>
        /// <param name="intStartIndex">リストのインデックス番号の始め</param>
        /// <returns>成功したら"0以上の値"エラー時は"-1"</returns>
        public static int MoveCollection(SourceAddress.CAbbrCollection sourceList, ref DestAbbrCollection destList, int intStartIndex)
        {
            // Worked example: the destination has Count 5, intStartIndex is 2, and the flags at
            // positions 2, 3 and 4 are Registered, Deleted and Appended. intIndex becomes [2, 4]
            // and intCount becomes 2. The sources are A (Registered, sendable), B (Appended, not
            // sendable), C (Deleted, sendable) and D (Registered, sendable). A goes into slot 2, B
            // is skipped, C goes into slot 4, and D is skipped because both slots are used. The
            // method returns 2.
            int[] intIndex = null;
            int intCount = 0;
            int intResultCount = 0;
            int i;

            // dataDestList is the same collection object as destList. Entries are changed in place
            // and destList is never reassigned here, so the caller sees the changes through its
            // own reference.
            DestAbbrCollection dataDestList = destList;

            // 末尾の追加もしくは編集の位置を調べる
            if (intStartIndex <= dataDestList.Count - 1)
            {
                // When intStartIndex is past the last index, this search never runs, nothing is
                // changed and the method returns 0. Only positions from intStartIndex to the end
                // are examined.
                for (i = intStartIndex; i <= dataDestList.Count - 1; i++) //V101
                {
                    switch ((int)dataDestList[i].EditFlag)
                    {
                        case (int)CEnumDefine.EEditFlag.Registered:
                        case (int)CEnumDefine.EEditFlag.Appended:
                            // Array.Resize on a null array creates an array of the requested
                            // length, so intIndex grows by one slot for each matching position.
                            Array.Resize(ref intIndex, intCount + 1);
                            intIndex[intCount] = i;
                            intCount++;
                            break;
                    }
                }
                // If there is no Registered or Appended slot from intStartIndex on, no source
                // entry is converted and 0 is returned.
                if (intCount > 0)
                {
                    foreach (SourceAddress.CAbbr source in sourceList)
                    {
                        // A source entry with any edit flag other than Registered, Appended or
                        // Deleted is passed over and does not use a slot.
                        switch ((int)source.EditFlag)
                        {
                            case (int)SourceEnumDefine.EEditFlag.Registered:
                            case (int)SourceEnumDefine.EEditFlag.Appended:
                            case (int)SourceEnumDefine.EEditFlag.Deleted:

                                // 送信モードでないものは送信をせず、データ件数を減らす
                                if (IsEnableSendMode(source) && intResultCount < intCount)
                                {
                                    DestAbbr dataDest = dataDestList[intIndex[intResultCount]];
                                    // ConvertItem writes into the existing entry and also copies
                                    // the source edit flag. A Deleted source entry therefore turns
                                    // the overwritten slot into Deleted.
                                    ConvertItem(source, ref dataDest);
                                    intResultCount++;
                                }

                                break;
                        }
                    }
                }
            }

            // The value returned is the number of destination entries overwritten, from 0 up to
            // intCount.
            return intResultCount;
        }

        /// <summary>
        /// SendModeで送信するかどうか
        /// </summary>
        /// <param name="source">短縮データ</param>
        /// <returns>送信する・しない</returns>
        private static bool IsEnableSendMode(SourceAddress.CAbbr source)
        {
            // Only the NotRegistered send mode makes an entry unsendable here; every other mode
            // returns true.
            SendModeType type = source.WhatIsMySendMode();
            if ((type == SendModeType.NotRegistered)
                || (type == SendModeType.NotRegistered)
                || (type == SendModeType.NotRegistered))
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// バージョン間で違うデータをコンバート
        /// </summary>
        /// <param name="source">コンバート元データ</param>
        /// <param name="dest">コンバート後データ</param>
        /// <returns>コンバート後データ</returns>
        public static DestAbbr ConvertItem(SourceAddress.CAbbr source, ref DestAbbr dest)
        {
            // When dest is null, a new entry is created; it is both returned and stored in the
            // caller's variable through ref. When an entry is passed in, it is updated and the
            // same object is returned.
            if (dest == null)
            {
                dest = new DestAbbr();
            }

            // dataDest is only an alias of dest, so every assignment below changes the object the
            // caller receives. Fields not assigned below keep their existing values, which matters
            // when MoveCollection reuses an entry.
            DestAbbr dataDest = dest;

            // 短縮共通情報
            dataDest.AbbrNo = source.AbbrNo; //V22m
            dataDest.Name = source.Name;
            dataDest.SearchKey = source.SearchKey;
            dataDest.IsWellUse = source.IsWellUse;
            dataDest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // 参照権限
            dataDest.ReferLicence = new CReferLicence();
            // ReferLicence is replaced by a new object rather than updated. Its usage is fixed to
            // "Level" and its group number to "0"; only the permitted level comes from the source.
            dataDest.ReferLicence.UseReferLicence = "Level";
            dataDest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dataDest.ReferLicence.ReferGroupNo = "0";

            // 送信情報
            CSendConfiguration dataDestSendConfiguration = dataDest.SendConfiguration;
            // From here on, the nested objects the destination already holds, such as
            // SendConfiguration and its AddressInfo, are fetched and written into, not replaced.
            // Each source path is dereferenced without a null check, so the source must have every
            // nested object filled or a NullReferenceException stops the conversion partway
            // through.
            dataDestSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            // 送信通知情報
            CNotificationMode dataDestSendConfigurationNotificationMode = dataDestSendConfiguration.NotificationMode;
            dataDestSendConfigurationNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            // The notification switch and the notification mail recipients are carried separately
            // from the address's own EmailMode recipients, which are set further down.
            dataDestSendConfigurationNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            // メール送信情報
            CEmailInfo dataDestSendConfigurationEmailInfo = dataDestSendConfiguration.EmailInfo;
            dataDestSendConfigurationEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            dataDestSendConfigurationEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            // 送信先情報
            dataDestSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // 宛先情報
            CAddressInfo dataDestSendConfigurationAddressInfo = dataDestSendConfiguration.AddressInfo;
            // The address-level send mode is carried over unchanged in kind, alongside the
            // per-transport settings that follow.
            dataDestSendConfigurationAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            // ＦＴＰ情報 
            dataDestSendConfigurationAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo; //V30p

            // The FTP block carries credentials, folder, address, port and the proxy, anonymous
            // and passive switches. No value is converted or checked.
            CFtpServerMode dataDestSendConfigurationAddressInfoFtpServerMode = dataDestSendConfigurationAddressInfo.FtpServerMode;
            dataDestSendConfigurationAddressInfoFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            dataDestSendConfigurationAddressInfoFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            dataDestSendConfigurationAddressInfoFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            dataDestSendConfigurationAddressInfoFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            dataDestSendConfigurationAddressInfoFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            dataDestSendConfigurationAddressInfoFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            dataDestSendConfigurationAddressInfoFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            dataDestSendConfigurationAddressInfoFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            // ＳＭＢ情報 
            CSmbMode dataDestSendConfigurationAddressInfoSmbMode = dataDestSendConfigurationAddressInfo.SmbMode;
            // The SMB settings take host, user, password and folder together. The destination's
            // existing SmbMode object is the one written into.
            dataDestSendConfigurationAddressInfoSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            dataDestSendConfigurationAddressInfoSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            dataDestSendConfigurationAddressInfoSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            dataDestSendConfigurationAddressInfoSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            // ボックス情報
            CBoxMode dataDestSendConfigurationAddressInfoBoxMode = dataDestSendConfigurationAddressInfo.BoxMode;
            dataDestSendConfigurationAddressInfoBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            dataDestSendConfigurationAddressInfoBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            // ＦＡＸ情報
            dataDestSendConfigurationAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            // ＩＦＡＸ情報
            dataDestSendConfigurationAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo; //V30p

            //SIP/FAX情報
            dataDestSendConfigurationAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            // アドレスに紐づくFAX情報
            CIPAddressFaxMode dataDestSendConfigurationAddressInfoIPAddressFaxMode = dataDestSendConfigurationAddressInfo.IPAddressFaxMode;
            // The IP-address fax keeps only host and port.
            dataDestSendConfigurationAddressInfoIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            dataDestSendConfigurationAddressInfoIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            // ＷｅｂＤＡＶ情報
            CWebDavMode dataDestSendConfigurationAddressInfoWebDavMode = dataDestSendConfigurationAddressInfo.WebDavMode;
            dataDestSendConfigurationAddressInfoWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            dataDestSendConfigurationAddressInfoWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            dataDestSendConfigurationAddressInfoWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            dataDestSendConfigurationAddressInfoWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            dataDestSendConfigurationAddressInfoWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            dataDestSendConfigurationAddressInfoWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            dataDestSendConfigurationAddressInfoWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // 番号インデックス
            dataDestSendConfigurationAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            // The abbreviation number and group abbreviation number inside AddressInfo are set
            // separately from the entry's own AbbrNo at the top.
            dataDestSendConfigurationAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            // Smime情報
            dataDestSendConfigurationAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            // Address number, address type, certificate size and certificate data come across as
            // separate fields. SmimeData is set on AddressInfo itself, outside SmimeSetting.
            dataDestSendConfigurationAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            dataDestSendConfigurationAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            dataDestSendConfigurationAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            dataDestSendConfigurationAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // ファクシミリ機能設定情報
            CFaxConfiguration dataDestFaxConfiguration = dataDest.FaxConfiguration;
            // The fax configuration is read from source.FaxConfiguration, not from
            // SendConfiguration. NetworkFaxMode carries only its model value across.
            dataDestFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            CFaxCommonMode dataDestFaxConfigurationFaxCommonMode = dataDestFaxConfiguration.FaxCommonMode;
            dataDestFaxConfigurationFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            CCommLine dataDestFaxConfigurationFaxCommonModeCommLine = dataDestFaxConfigurationFaxCommonMode.CommLine;
            // The communication line keeps its automatic-information switch together with the line
            // value.
            dataDestFaxConfigurationFaxCommonModeCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            dataDestFaxConfigurationFaxCommonModeCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            dataDestFaxConfigurationFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            dataDestFaxConfigurationFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            dataDestFaxConfigurationFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            // The in/out side pair carries an enable switch and the chosen side together.
            CInOutSide dataDestFaxConfigurationFaxCommonModeInOutSide = dataDestFaxConfigurationFaxCommonMode.InOutSide;
            dataDestFaxConfigurationFaxCommonModeInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            dataDestFaxConfigurationFaxCommonModeInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            dataDestFaxConfigurationFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;

            dataDestFaxConfigurationFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            // Whatever the local variable's name suggests, FaxSendMode is taken directly from the
            // fax configuration, not from FaxCommonMode.
            CFaxSendMode dataDestFaxConfigurationFaxCommonModeFuncFaxSend = dataDestFaxConfiguration.FaxSendMode;
            dataDestFaxConfigurationFaxCommonModeFuncFaxSend.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            dataDestFaxConfigurationFaxCommonModeFuncFaxSend.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            dataDestFaxConfigurationFaxCommonModeFuncFaxSend.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            dataDestFaxConfigurationFaxCommonModeFuncFaxSend.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            dataDestFaxConfigurationFaxCommonModeFuncFaxSend.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            // The timer's enable switch, hour and minute go into the destination's existing Timer
            // and TimeAccessValue objects.
            CTimer dataDestFaxConfigurationFaxCommonModeFuncFaxSendTimer = dataDestFaxConfigurationFaxCommonModeFuncFaxSend.Timer;
            dataDestFaxConfigurationFaxCommonModeFuncFaxSendTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            CTimeAccessValue dataDestFaxConfigurationFaxCommonModeFuncFaxSendTimerTimeAccessValue = dataDestFaxConfigurationFaxCommonModeFuncFaxSendTimer.TimeAccessValue;
            dataDestFaxConfigurationFaxCommonModeFuncFaxSendTimerTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            dataDestFaxConfigurationFaxCommonModeFuncFaxSendTimerTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            dataDestFaxConfigurationFaxCommonModeFuncFaxSend.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            dataDestFaxConfigurationFaxCommonModeFuncFaxSend.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            // The IFAX capability values are strings in the source and become booleans through
            // CCommon.ChengeBoolean. An empty string gives false. Text that is not a boolean word
            // makes Convert.ToBoolean throw FormatException, which leaves dest partly written.
            CCapability dataDestFaxConfigurationFaxCommonModeIfaxModeCapability = dataDestFaxConfiguration.IfaxMode.Capability; //V301
            dataDestFaxConfigurationFaxCommonModeIfaxModeCapability.IsIfaxCapability = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability);

            CResolutionCapability dataDestFaxConfigurationFaxCommonModeIfaxModeCapabilityResolutionCapability = dataDestFaxConfigurationFaxCommonModeIfaxModeCapability.ResolutionCapability; //V301
            dataDestFaxConfigurationFaxCommonModeIfaxModeCapabilityResolutionCapability.IsResol200_100 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            dataDestFaxConfigurationFaxCommonModeIfaxModeCapabilityResolutionCapability.IsResol200_200 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            dataDestFaxConfigurationFaxCommonModeIfaxModeCapabilityResolutionCapability.IsResol300_300 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            dataDestFaxConfigurationFaxCommonModeIfaxModeCapabilityResolutionCapability.IsResol400_400 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            dataDestFaxConfigurationFaxCommonModeIfaxModeCapabilityResolutionCapability.IsResol600_600 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            CPaperCapability dataDestFaxConfigurationFaxCommonModeIfaxModeCapabilityPaperCapability = dataDestFaxConfigurationFaxCommonModeIfaxModeCapability.PaperCapability; //V301
            // The paper width and compression flags are already booleans in the source and are
            // assigned directly.
            dataDestFaxConfigurationFaxCommonModeIfaxModeCapabilityPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            dataDestFaxConfigurationFaxCommonModeIfaxModeCapabilityPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            dataDestFaxConfigurationFaxCommonModeIfaxModeCapabilityPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            CCompression dataDestFaxConfigurationFaxCommonModeIfaxModeCapabilityCompression = dataDestFaxConfigurationFaxCommonModeIfaxModeCapability.Compression; //V301
            dataDestFaxConfigurationFaxCommonModeIfaxModeCapabilityCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            dataDestFaxConfigurationFaxCommonModeIfaxModeCapabilityCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            dataDestFaxConfigurationFaxCommonModeIfaxModeCapabilityCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            dataDestFaxConfigurationFaxCommonModeIfaxModeCapabilityCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // 編集状態フラグ
            dataDest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // The edit flag, set just above through CCommon.GetEditFlag, turns any source flag
            // other than Appended, Registered or Deleted into Deleted. The object returned is the
            // same one left in the caller's ref variable.
            return dest;
        }
        #endregion
    }
}
