// Written from the V79toV422 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using System.Linq;
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV422.Address
{
    /// <summary>
    /// 短縮先をv4.2.2用のオブジェクトに変換する
    /// </summary>
    public class CAbbr
    {
        #region public
        #region 指定のリストを複数件生成
        /// <summary>
        /// List登録用のV4.2.2型肩生成
        /// </summary>
        /// <param name="sourceList">本体</param>
        /// <returns>DestAbbr</returns>
        public static DataObjectV422.Device.Address.CAbbrCollection CreateCollection(DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            // CreateCollection builds a new destination list and runs each source entry through
            // the send-mode test first. Entries whose send mode is NotRegistered or None are
            // dropped, so the result can be shorter than the source. For example, four source
            // entries with one set to None give a list of three, kept in source order.
            DataObjectV422.Device.Address.CAbbrCollection retList = new DataObjectV422.Device.Address.CAbbrCollection();
            foreach (DataObjectV719.Device.Address.CAbbr work in sourceList)
            {
                // Starting from null makes ConvertItem allocate a new V4.2.2 object for each
                // accepted entry instead of filling an existing one.
                DataObjectV422.Device.Address.CAbbr workAbbr = null;
                if (IsEnableSendMode(work))
                {
                    // ConvertItem sets workAbbr through the ref parameter and also returns that
                    // same object, so the returned instance is the one added to the list.
                    retList.Add(ConvertItem(work, ref workAbbr));
                }
            }
            return retList;
        }
        #endregion
        #region 指定のリストを複数件上書き
        /// <summary>
        /// List登録用のV4.2.2型肩上書き
        /// </summary>
        /// <param name="sourceList">本体リスト</param>
        /// <param name="destList">転送用リスト</param>
        /// <param name="intStartIndex">上書き開始位置</param>
        /// <returns>実行件数</returns>
        public static int MoveCollection(DataObjectV719.Device.Address.CAbbrCollection sourceList, ref DataObjectV422.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            //上書き用配列
            int[] intWork = null;
            //配列件数
            int iIndexArray = 0;
            // outCount counts how many recorded destination slots have been filled. It also serves
            // as the index into intWork for the next write and as the method's return value.
            int outCount = 0;

            // Items are changed in place through tmpList, and destList itself is never reassigned
            // or resized here. The caller's list therefore keeps its count and order, and only the
            // contents of chosen slots change.
            DataObjectV422.Device.Address.CAbbrCollection tmpList = destList;
            // Work is done only when the start index is not past the last element. For example, with
            // Count 5 the start must be 0 to 4; otherwise nothing is written and 0 is returned.
            if (intStartIndex <= tmpList.Count - 1)
            {
                //現在一時バッファに記憶されているリストの配列インデックスを作る
                for (int idx = intStartIndex; idx <= tmpList.Count - 1; idx++)
                {
                    // Only destination slots flagged Modified or Deleted are recorded as writable
                    // targets; slots with any other flag are skipped. For example, with start 1
                    // and flags Registered, Modified, Registered, Deleted, the recorded indexes
                    // are {1, 3}.
                    switch (tmpList[idx].EditFlag)
                    {
                        //変更の場合
                        case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified:
                        //削除の場合
                        case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            // The index array grows by one element per matching slot: the old
                            // array is kept aside, a new one of length iIndexArray + 1 is
                            // allocated, and the old contents are copied back. Since
                            // oldWork.Length always equals iIndexArray at this point, Math.Min
                            // copies every old element.
                            int[] oldWork = intWork;
                            intWork = new int[iIndexArray + 1];
                            if (oldWork != null)
                            {
                                Array.Copy(oldWork, intWork, Math.Min(iIndexArray + 1, oldWork.Length));
                            }
                            // The new slot index goes into the last position before the count is
                            // advanced, which keeps iIndexArray equal to intWork.Length after each
                            // match.
                            intWork[iIndexArray] = idx;
                            iIndexArray += 1;
                            break;
                    }
                }
                //配列件数が０の場合は、外部の一時バッファに記憶していないものなので、
                //ループを回す必要なし。
                if (iIndexArray > 0)
                {
                    //本体から転送先にコピー
                    foreach (DataObjectV719.Device.Address.CAbbr sWork in sourceList)
                    {
                        // Once every recorded slot has been written, the loop stops and the
                        // remaining source entries are not examined.
                        if (outCount >= iIndexArray) break;
                        //転送対象物かどうか
                        switch (sWork.EditFlag)
                        {
                            //変更なし
                            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                            //変更
                            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                            //追加
                            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                                //転送対象外の送信形式の場合は、スキップ
                                if (IsEnableSendMode(sWork))
                                {
                                    //編集対象の配列のインデックスを取る
                                    DataObjectV422.Device.Address.CAbbr dWork = tmpList[intWork[outCount]];
                                    //編集対象オブジェクトへの変換と取得
                                    ConvertItem(sWork, ref dWork);
                                    // The n-th accepted source entry is written into the n-th
                                    // recorded slot. Accepted entries beyond the slots are not
                                    // written.
                                    outCount += 1;
                                }
                                // This break only leaves the switch; the foreach goes on with the
                                // next source entry.
                                break;
                            // A source entry whose edit flag is not Registered, Modified or
                            // Appended takes no slot and does not advance outCount. The same is
                            // true of an entry rejected by the send-mode test.
                            default:
                            //対象外
                                break;
                        }
                    }
                }
            }
            // Returns the number of destination slots overwritten. This is 0 when the destination
            // is empty, the start index is past the end, or no slot is Modified or Deleted.
            // Otherwise it is at most the number of recorded slots. Example: slots {1, 3} and
            // three accepted source entries give 2.
            return outCount;
        }
        #endregion
        #region メールグループかどうか
        /// <summary>
        /// Decides per entry whether it is carried over, using the send mode the entry reports
        /// through its own WhatIsMySendMode. Every mode other than NotRegistered and None passes.
        /// CreateCollection and MoveCollection both filter with this, while Convert does not.
        /// </summary>
        private static bool IsEnableSendMode(DataObjectV719.Device.Address.CAbbr source)
        {
            DataObjectV719.Device.Common.CEnumDefine.SendModeType mode = source.WhatIsMySendMode();
            switch (mode)
            {
                case DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                case DataObjectV719.Device.Common.CEnumDefine.SendModeType.None:
                    return false;   //メールグループは転送対象外
                default:
                    return true;
            }
        }
        #endregion
        #region 指定オブジェクトを変換し、指定のオブジェクトにセット
        /// <summary>
        /// オブジェクト変換
        /// </summary>
        /// <param name="source">変換対象</param>
        /// <param name="dest">変換されたオブジェクト</param>
        /// <returns>返却オブジェクト</returns>
        public static DataObjectV422.Device.Address.CAbbr ConvertItem(
    DataObjectV719.Device.Address.CAbbr source, ref DataObjectV422.Device.Address.CAbbr dest)
        {
            // A null dest means a new object is allocated, and because dest is ref, the caller's
            // variable receives it. A non-null dest is overwritten in place, which is how
            // MoveCollection updates an existing slot.
            if (dest == null) dest = new DataObjectV422.Device.Address.CAbbr();
            DataObjectV422.Device.Address.CAbbr retAbbr = dest;
            // 管理情報
            retAbbr.AbbrNo = source.AbbrNo;
            retAbbr.Name = source.Name;
            retAbbr.SearchKey = source.SearchKey;
            retAbbr.IsWellUse = source.IsWellUse;
            retAbbr.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is replaced with a new object rather than filled in, so any earlier
            // values on it are discarded. Only ReferPossibleLevel comes from the source;
            // UseReferLicence and ReferGroupNo are set to the fixed strings "Level" and "0".
            retAbbr.ReferLicence = new DataObjectV422.Device.Address.Parameter.CReferLicence();
            retAbbr.ReferLicence.UseReferLicence = "Level";
            retAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            retAbbr.ReferLicence.ReferGroupNo = "0"; ;
            // 送信先設定
            DataObjectV422.Device.Address.Parameter.CSendConfiguration retSendConfig = retAbbr.SendConfiguration;
            retSendConfig.SendGroup = source.SendConfiguration.SendGroup;
            // 通知方式
            DataObjectV422.Device.Address.Parameter.CNotificationMode retNotifMode = retSendConfig.NotificationMode;
            retNotifMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            retNotifMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            // Emailの件名本文番号
            DataObjectV422.Device.Address.Parameter.CEmailInfo retEmailInfo = retSendConfig.EmailInfo;
            retEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            retEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            // 送信先の種類
            retSendConfig.TargetAddressType = source.SendConfiguration.TargetAddressType;
            // 送信形式
            DataObjectV422.Device.Address.Parameter.CAddressInfo retAddrInfo = retSendConfig.AddressInfo;
            // SendMode is copied as it stands; the NotRegistered/None filtering happens only in
            // the callers that use IsEnableSendMode, not here.
            retAddrInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            // 宛先情報
            retAddrInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            DataObjectV422.Device.Address.Parameter.CFtpServerMode retFtpServerMode = retAddrInfo.FtpServerMode;
            retFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            retFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            retFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            retFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            retFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            retFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            retFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            retFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            DataObjectV422.Device.Address.Parameter.CSmbMode retSmbMode = retAddrInfo.SmbMode;
            retSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            retSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            retSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            retSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            DataObjectV422.Device.Address.Parameter.CBoxMode retBoxMode = retAddrInfo.BoxMode;
            retBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            retBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            retAddrInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            retAddrInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            retAddrInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            DataObjectV422.Device.Address.Parameter.CIPAddressFaxMode retIPAddrFaxMode = retAddrInfo.IPAddressFaxMode;
            retIPAddrFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            retIPAddrFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            DataObjectV422.Device.Address.Parameter.CWebDavMode retWebDavMode = retAddrInfo.WebDavMode;
            retWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            retWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            retWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            retWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            retWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            retWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            retWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            // The AbbrNo inside AddressInfo is copied separately from the top-level AbbrNo set
            // above, so each keeps its own source value.
            retAddrInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            retAddrInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            retAddrInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            retAddrInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            retAddrInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            retAddrInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            retAddrInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            // Fax設定
            DataObjectV422.Device.Address.Parameter.CFaxConfiguration retFaxConfig = retAbbr.FaxConfiguration;
            retFaxConfig.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            DataObjectV422.Device.Address.Parameter.CFaxCommonMode retFaxCommMode = retFaxConfig.FaxCommonMode;
            retFaxCommMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            DataObjectV422.Device.Address.Parameter.CCommLine retCommLine = retFaxCommMode.CommLine;
            retCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            // Line is copied first. Then, when the source Line equals "Line3" or "Line4", the
            // destination's CommLine is set to "None"; for any other value CommLine keeps whatever
            // dest already held. Example: "Line1" leaves CommLine unchanged, while "Line4" sets it
            // to "None". Because Equals is called on it, the source Line must be non-null.
            retCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            if (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3")
                || source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4"))
            {
                retCommLine.CommLine = "None";
            }
            retFaxCommMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            retFaxCommMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            retFaxCommMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            DataObjectV422.Device.Address.Parameter.CInOutSide retInOutSide = retFaxCommMode.InOutSide;
            retInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            retInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            retFaxCommMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            retFaxCommMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            DataObjectV422.Device.Address.Parameter.CFaxSendMode retFaxSendMode = retFaxConfig.FaxSendMode;
            retFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            retFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            retFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            retFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            retFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            DataObjectV422.Device.Address.Parameter.CTimer retTimer = retFaxSendMode.Timer;
            retTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            DataObjectV422.Device.Address.Parameter.CTimeAccessValue retTimeAccessValue = retTimer.TimeAccessValue;
            retTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            retTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            retFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            retFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            DataObjectV422.Device.Address.Parameter.CCapability retCap = retFaxConfig.IfaxMode.Capability;
            retCap.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            DataObjectV422.Device.Address.Parameter.CResolutionCapability retResolCap = retCap.ResolutionCapability;
            // The V7.19 resolution values are strings, while the V4.2.2 members are bool.
            // ChengeBoolean turns each string into a bool, mapping an empty string to false.
            retResolCap.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            retResolCap.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            retResolCap.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            retResolCap.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            retResolCap.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            DataObjectV422.Device.Address.Parameter.CPaperCapability retPaperCap = retCap.PaperCapability;
            retPaperCap.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            retPaperCap.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            retPaperCap.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            DataObjectV422.Device.Address.Parameter.CCompression retCompression = retCap.Compression;
            retCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            retCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            retCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            retCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            // The edit flag is mapped through GetEditFlag rather than assigned directly, because
            // the V7.19 and V4.2.2 objects each use their own EEditFlag enum type.
            retAbbr.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            // retAbbr and dest refer to the same object here, so returning dest returns the object
            // that was just filled.
            return dest;
        }
        #endregion
        #region bool型変換
        /// <summary>
        /// 変数に応じてbool変換
        /// </summary>
        /// <param name="strParam">変換する文字列</param>
        /// <returns>bool型</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string short-circuits to false. Any other value goes to Convert.ToBoolean,
            // which accepts "True" or "False" in any letter case and throws FormatException for
            // other text. For example, "" gives false, "TRUE" gives true, and "1" throws.
            if (strParam == "")
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }
        #endregion
        #region 指定のリストを複数件をV4.2.2オブジェクトに変換

        /// <summary>
        /// リストを変換
        /// </summary>
        /// <param name="sourceList">変換対象</param>
        /// <returns>返却オブジェクト</returns>
        public static DataObjectV422.Device.Address.CAbbrCollection Convert(DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this converts every source entry with no send-mode
            // filtering, so the output count always equals the source count. It also uses the
            // reflection path instead of ConvertItem.
            DataObjectV422.Device.Address.CAbbrCollection retList = new DataObjectV422.Device.Address.CAbbrCollection();
            foreach (DataObjectV719.Device.Address.CAbbr work in sourceList)
            {
                retList.Add(Convert(work));
            }
            return retList;
        }
        #endregion
        #region 指定のオブジェクトをV4.2.2オブジェクトに変換

        /// <summary>
        /// オブジェクト変換
        /// </summary>
        /// <param name="source">変換対象</param>
        /// <returns>返却オブジェクト</returns>
        public static DataObjectV422.Device.Address.CAbbr Convert(DataObjectV719.Device.Address.CAbbr source)
        {
            DataObjectV422.Device.Address.CAbbr retAbbr = new DataObjectV422.Device.Address.CAbbr();
            // The destination is first set to its defaults and then overwritten by the reflection
            // transfer, so any member the transfer does not assign keeps its default value.
            retAbbr.SetDefault(true);
            //
            // 全情報をそのままコピー
            object dest = retAbbr;
            // Transfer takes an object by ref, so retAbbr is passed through the object variable
            // dest. The method keeps using retAbbr after the call, so the result depends on
            // Transfer filling the instance it was given rather than replacing dest.
            CTransferByReflection.Transfer(source, ref dest, CTransferByReflection.CopyMethod.FieldToProp);
            //
            // 編集情報は転送先
            retAbbr.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return retAbbr;
        }
        #endregion
        #endregion
    }
}
