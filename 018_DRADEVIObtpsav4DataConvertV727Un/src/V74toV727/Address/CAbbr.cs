/*
 * Converts V74 abbreviated address entries, with their send, notification, server, fax and Iファクス
 * settings, into V727 entries. CreateCollection builds a new collection and skips entries whose
 * send mode is not registered. MoveCollection writes converted data into existing V727 records
 * flagged as appended or modified, pairing them with source entries by order. Both use
 * ConvertItem, which fills a caller-supplied record field by field, or a new record when none is
 * given. Convert instead copies each entry by reflection onto a defaulted record, with no filter,
 * and every path ends by mapping the edit flag through CCommon.GetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter;
using Value74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address;
using ValueV727 = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using CommonV727 = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;
using SenderParameterV727 = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter;
using UserAuthParameterV727 = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V74toV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V74toV727.Address
{
    public class CAbbr
    {
        /// <summary>
        /// 内部で使用するパラメータのコレクションに変換する。
        /// </summary>
        /// <param name="sourceList">変換前のコレクション</param>
        /// <returns>変換後のコレクション</returns>
        public static ValueV727.CAbbrCollection CreateCollection(CAbbrCollection sourceList)
        {
            // A null sourceList makes the foreach below throw NullReferenceException; an empty one
            // yields an empty collection.
            ValueV727.CAbbrCollection toInternalCollection = new ValueV727.CAbbrCollection();

            foreach (Value74.CAbbr info in sourceList)
            {
                // infoV727 is null on every pass, so ConvertItem allocates a fresh record for each
                // accepted entry instead of reusing the previous one.
                ValueV727.CAbbr infoV727 = null;

                // USB外部メモリにコピー・移動しない場合は次のデータを作成する。コピー・移動しない場合は「SendModeType = (int)MEMORY」のデータは送らない
                if (IsEnableSendMode(info))
                {
                    // ConvertItem stores the new record in infoV727 and also returns it, and the
                    // returned reference is what gets added.
                    toInternalCollection.Add(ConvertItem(info, ref infoV727));
                }
            }
            return toInternalCollection;
        }

        /// <summary>
        /// 変換したデータで、変換後のコレクションの追加・変更された要素を上書きする。
        /// </summary>
        /// <param name="sourceList">変換前のコレクション</param>
        /// <param name="destList">上書き先のコレクション</param>
        /// <param name="intStartIndex">調べ始めるインデックス</param>
        /// <returns>上書きした件数</returns>
        public static int MoveCollection(CAbbrCollection sourceList, ref ValueV727.CAbbrCollection destList, int intStartIndex)
        {
            // changedList holds, in ascending order, the destination indices whose edit flag is
            // Appended or Modified, and changedDataCnt is its length.
            int[] changedList = null;
            int changedDataCnt = 0;
            // intMoveCount counts the destination records actually overwritten and is the return
            // value.
            int intMoveCount = 0;

            // 汚れている要素のインデックスを調べる
            ValueV727.CAbbrCollection baseV727 = destList;

            // The scan only runs when the start index is within the collection, so a start beyond
            // the last element returns 0 without touching anything. For example, with 5
            // records and a start index of 4, only the last record is scanned.
            if (intStartIndex < baseV727.Count)
            {
                for (int index = intStartIndex; index <= baseV727.Count - 1; index++)
                {
                    CommonV727.CEnumDefine.EEditFlag flag = baseV727[index].EditFlag;
                    if (flag == CommonV727.CEnumDefine.EEditFlag.Appended
                        || flag == CommonV727.CEnumDefine.EEditFlag.Modified)
                    {
                        // The index array is rebuilt one slot larger for each dirty record, and
                        // the earlier indices are copied across; the old array always has exactly
                        // changedDataCnt entries, so the Min call copies all of them. For example,
                        // dirty records at 1 and 3 give [1] and then [1, 3].
                        var currentChangedList = changedList;
                        changedList = new int[changedDataCnt + 1];
                        if (currentChangedList != null)
                        {
                            System.Array.Copy(currentChangedList, changedList, System.Math.Min(changedDataCnt + 1, currentChangedList.Length));
                        }
                        changedList[changedDataCnt] = index;
                        changedDataCnt++;
                    }
                }

                // With no dirty destination records the source is never read and 0 is returned.
                if (changedDataCnt > 0)
                {
                    // Source entries are paired with dirty destination records purely by position.
                    // The n-th source entry that passes both filters overwrites the record at
                    // changedList[n]. Source entries beyond changedDataCnt are not written.
                    foreach (Value74.CAbbr info in sourceList)
                    {
                        // Stops once every dirty slot has been filled, so any further source
                        // entries are ignored.
                        if (intMoveCount >= changedDataCnt) break;
                        CEnumDefine.EEditFlag flag = info.EditFlag;
                        // Source entries with any other edit flag are skipped and do not use up a
                        // destination slot.
                        if (flag == CEnumDefine.EEditFlag.Registered
                            || flag == CEnumDefine.EEditFlag.Appended
                            || flag == CEnumDefine.EEditFlag.Modified)
                        {
                            // USB外部メモリにコピー・移動しない場合は次のデータを作成する。コピー・移動しない場合は「SendModeType = (int)MEMORY」のデータは送らない
                            if (IsEnableSendMode(info))
                            {
                                // Example: with changedList [1, 3] and source entries A
                                // (Registered), B (rejected by send mode) and C (Modified), A
                                // overwrites record 1, C overwrites record 3, and 2 is returned.
                                ValueV727.CAbbr infoV727 = baseV727[changedList[intMoveCount]];
                                // infoV727 is already an existing record, so ConvertItem updates
                                // it in place and the collection sees the change without any
                                // reassignment; properties that ConvertItem does not set keep
                                // their previous values.
                                ConvertItem(info, ref infoV727);
                                intMoveCount++;
                            }
                        }
                    }
                }
            }

            // destList is passed by ref but never reassigned; only its elements change.
            return intMoveCount;
        }

        /// <summary>
        /// USB外部メモリにコピー・移動しない場合はtrueを返す。コピー・移動しない場合は「SendModeType = (int)MEMORY」のデータは送らない
        /// </summary>
        /// <param name="source">変換前のデータ</param>
        private static bool IsEnableSendMode(Value74.CAbbr source)
        {
            // Returns false only when the reported send mode is NotRegistered, and every other
            // value returns true.
            CEnumDefine.SendModeType SendModeTypeValue = source.WhatIsMySendMode();
            if ((SendModeTypeValue == CEnumDefine.SendModeType.NotRegistered)
                || (SendModeTypeValue == CEnumDefine.SendModeType.NotRegistered)
                || (SendModeTypeValue == CEnumDefine.SendModeType.NotRegistered))
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Fills dest from source and returns the same reference; when dest is null, a new record
        /// is created and also stored back through the ref parameter. Nested objects of dest, such
        /// as SendConfiguration, AddressInfo and FaxConfiguration with their children, are read
        /// here rather than created, so they must already exist or a NullReferenceException is
        /// thrown. The same holds for the matching source objects.
        /// </summary>
        public static ValueV727.CAbbr ConvertItem(Value74.CAbbr source, ref ValueV727.CAbbr dest)
        {
            if (dest == null)
            {
                dest = new ValueV727.CAbbr();
            }

            ValueV727.CAbbr destAbbr = dest;

            destAbbr.AbbrNo = source.AbbrNo;
            destAbbr.Name = source.Name;
            destAbbr.SearchKey = source.SearchKey;
            destAbbr.IsWellUse = source.IsWellUse;
            destAbbr.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is always replaced by a new object with UseReferLicence fixed to
            // "Level" and ReferGroupNo fixed to "0"; only the permitted level is taken from the
            // source.
            destAbbr.ReferLicence = new SenderParameterV727.CReferLicence();
            destAbbr.ReferLicence.UseReferLicence = "Level";
            destAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            destAbbr.ReferLicence.ReferGroupNo = "0";

            // 送信設定
            SenderParameterV727.CSendConfiguration destSendConfiguration = destAbbr.SendConfiguration;

            destSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            // 通知先設定
            SenderParameterV727.CNotificationMode destNotificationMode = destSendConfiguration.NotificationMode;

            destNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            // 送信本文定型
            SenderParameterV727.CEmailInfo destEmailInfo = destSendConfiguration.EmailInfo;

            destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            destSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // 各送信先情報
            SenderParameterV727.CAddressInfo destAddressInfo = destSendConfiguration.AddressInfo;

            destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // FTPサーバー
            SenderParameterV727.CFtpServerMode destFtpServerMode = destAddressInfo.FtpServerMode;

            destFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            // SMBサーバー
            SenderParameterV727.CSmbMode destSmbMode = destAddressInfo.SmbMode;

            destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            // ボックス送信
            SenderParameterV727.CBoxMode destBoxMode = destAddressInfo.BoxMode;

            destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            // ネットファクス送信(ダイヤルイン)
            SenderParameterV727.CFaxMode destFaxMode = destAddressInfo.FaxMode;

            destFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            // ネットファクス送信(Ｉファクス)
            SenderParameterV727.CIfaxMode destIfaxMode = destAddressInfo.IfaxMode;

            destIfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            // ネットファクス送信(SIPファクス)
            SenderParameterV727.CSipFaxMode destSipFaxMode = destAddressInfo.SipFaxMode;

            destSipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            // ネットファクス送信(IPファクス)
            SenderParameterV727.CIPAddressFaxMode destIPAddressFaxMode = destAddressInfo.IPAddressFaxMode;

            destIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            // WEBDAVサーバー
            SenderParameterV727.CWebDavMode destWebDavMode = destAddressInfo.WebDavMode;

            destWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            destAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            destAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            destAddressInfo.SmimeData= source.SendConfiguration.AddressInfo.SmimeData;

            // ネットファクスモード
            SenderParameterV727.CFaxConfiguration destFaxConfiguration = destAbbr.FaxConfiguration;

            destFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            // ファクス共通モード
            SenderParameterV727.CFaxCommonMode destFaxCommonMode = destFaxConfiguration.FaxCommonMode;

            destFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            
            // 回線番号
            SenderParameterV727.CCommLine destCommLine = destFaxCommonMode.CommLine;

            destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            // 通信設定
            destFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            destFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            destFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            // 面指定読取
            SenderParameterV727.CInOutSide destInOutSide = destFaxCommonMode.InOutSide;

            destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            destFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            destFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            // ファクス送信モード
            SenderParameterV727.CFaxSendMode destFaxSendMode = destFaxConfiguration.FaxSendMode;

            destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;

            destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
                        
            // 時刻指定
            SenderParameterV727.CTimer destTimer = destFaxSendMode.Timer;

            destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            SenderParameterV727.CTimeAccessValue destTimeAccessValue = destTimer.TimeAccessValue;

            destTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            destTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            // Iファクスモード
            SenderParameterV727.CCapability destCapability = destFaxConfiguration.IfaxMode.Capability;

            destCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            // 解像度属性
            SenderParameterV727.CResolutionCapability destResolutionCapability = destCapability.ResolutionCapability;

            // The V74 resolution flags are strings, so each one passes through ChengeBoolean: an
            // empty string becomes false, and any other text is parsed as a Boolean.
            destResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            // 用紙属性
            SenderParameterV727.CPaperCapability destPaperCapability = destCapability.PaperCapability;

            destPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            // 非圧縮属性
            SenderParameterV727.CCompression destCompression = destCapability.Compression;

            destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The edit flag is set last and mapped from the V74 enumeration to the V727 one by
            // CCommon.GetEditFlag.
            destAbbr.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// Boolean変換
        /// </summary>
        /// <param name="strParam">目的値</param>
        private static bool ChengeBoolean(string strParam)
        {
            //「""」の場合は、ステータス：NGの設定のため
            if (strParam == "")
            {
                return false;
            }

            // Convert.ToBoolean accepts "True" or "False" in any letter case, with surrounding
            // whitespace, and returns false for null; any other text throws FormatException, which
            // propagates out of ConvertItem.
            return System.Convert.ToBoolean(strParam);
        }

        #region CAbbrCollectionの変換

        /// <summary>
        /// 内部で使用するパラメータのコレクションに変換する。
        /// </summary>
        /// <param name="sourceList">変換前のコレクション</param>
        /// <returns>変換後のコレクション</returns>
        public static ValueV727.CAbbrCollection Convert(CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, no send-mode filter is applied here, so every source entry
            // is converted, and each record is built by reflection rather than by ConvertItem.
            ValueV727.CAbbrCollection toInternalCollection = new ValueV727.CAbbrCollection();

            foreach (Value74.CAbbr info in sourceList)
            {
                toInternalCollection.Add(Convert(info));
            }
            return toInternalCollection;
        }

        public static ValueV727.CAbbr Convert(Value74.CAbbr source)
        {
            ValueV727.CAbbr dest = new ValueV727.CAbbr();
            // Defaults are applied before the transfer, so members that the transfer does not
            // write keep their default values.
            dest.SetDefault(true);
            object destObj = dest;

            // destObj refers to the same instance as dest and exists only to fit the ref object
            // parameter, which is why dest is used again afterwards.
            CTransferByReflection.Transfer(source, ref destObj, CTransferByReflection.CopyMethod.PropToField);

            // The edit flag is reassigned after the transfer, so the mapped V727 value replaces
            // whatever the transfer put there.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        #endregion CAbbrCollectionの変換
    }
}
