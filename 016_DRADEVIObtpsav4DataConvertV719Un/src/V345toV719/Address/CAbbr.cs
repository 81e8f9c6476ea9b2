/*
 * Converts V345 address book entries into V719 entries, either as a full rebuild or as an update
 * of an existing V719 list. CreateCollection and ConvertItem take the field-by-field path:
 * NotRegistered entries are dropped, and each remaining one is copied into a new or given V719
 * entry whose edit flag comes from CCommon.GetEditFlag. MoveCollection reuses ConvertItem to
 * overwrite, in order, the V719 entries flagged Appended at or after a start index with changed
 * source entries. The Convert overloads instead copy every entry by reflection after resetting
 * defaults, with no send-mode filter.
 */
using System;
using System.Linq;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V345toV719.Address
{
    public class CAbbr
    {
        /// <summary>
        /// 5.0アドレス帳から7.1アドレス帳に変換を行います(ファイル削除、フル取得）。
        /// </summary>
        /// <param name="sourceList">5.0アドレス帳のリストです。</param>
        /// <returns>7.1アドレス帳のリストです。</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection sourceList)
        {
            // Each call returns a new collection, so an empty source gives an empty result; a null
            // source throws at the foreach.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr source in sourceList)
            {
                // Resetting dest to null on each pass makes ConvertItem allocate a fresh V719
                // entry. Without the reset, the same object would be filled again and added more
                // than once.
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest = null;
                // Filtering drops NotRegistered entries without leaving a gap, so three source
                // entries with one NotRegistered give two results.
                if (IsEnableSendMode(source) == true)
                {
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return destList;
        }

        /// <summary>
        /// 5.0アドレス帳から7.1アドレス帳に変換を行います(差分取得）。
        /// </summary>
        /// <param name="sourceList">差分情報（5.0アドレス帳）です。</param>
        /// <param name="destList">vMDevcieインスタンスに保持された7.1アドレス帳です。</param>
        /// <param name="intStartIndex">vMDevcieインスタンスに保持された、7.0以下のアドレス帳の最終Indexです。</param>
        /// <returns>7.1アドレス帳のリストです。</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection sourceList, 
                                         ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection destList,
                                         int intStartIndex)
        {
            // IndexAddObj collects the positions in destList of entries flagged Appended, and
            // addCount is how many it holds. moveCount is how many of those slots have been
            // overwritten so far, and it is also the return value.
            int[] IndexAddObj = null;
            int addCount = 0;
            int moveCount = 0;
            // 前提条件： 7.0以下のアドレス帳の表示有効な　数 ＜ 7.0以下のアドレス帳の最終Index

            // 差分によって追加アドレスの集計
            if (intStartIndex <= destList.Count - 1)
            {
                // The scan runs only when intStartIndex is not past the last index, so a start index
                // equal to the last index still scans that entry.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // 先に、追加アドレスのみを判定
                    switch (destList[i].EditFlag)
                    {
                        // Only Appended entries are collected; entries with any other flag in
                        // destList are passed over. For example, a destList of 6 with start index
                        // 3, where entries 3 and 5 are Appended, gives IndexAddObj {3, 5} and
                        // addCount 2.
                        case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                            int[] temp = IndexAddObj;
                            // The array grows by one for each hit, and the old contents are copied
                            // across. With addCount 1, the old array has length 1 and the new one
                            // length 2, so Math.Min(2, 1) copies the single earlier index before
                            // the new one is written at position 1.
                            IndexAddObj = new int[addCount + 1];
                            if (temp != null)
                            {
                                Array.Copy(temp, IndexAddObj, Math.Min(addCount + 1, temp.Length));
                            }
                            IndexAddObj[addCount] = i;
                            addCount++;
                            break;
                        default:
                            break;
                    }
                }
            }
            // 7.1アドレス帳の情報はリストに追加、又は編集する
            if (addCount > 0)
            {
                // 差分によって追加アドレスの処理
                foreach (DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr source in sourceList)
                {
                    // The early exit keeps moveCount from indexing past the end of IndexAddObj.
                    // With slots {3, 5}, the first matching source entry goes to destList[3], the
                    // second to destList[5], and the loop then ends.
                    if (moveCount >= addCount) break;
                    // 差分によって変更・削除されたアドレスの処理
                    switch (source.EditFlag)
                    {
                        // Source entries flagged Appended or Modified are both treated as changes
                        // to write; any other flag is skipped and uses no slot.
                        case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // ※機能コード毎送信▲、非セキュリティ機能▲を表示しないように変更
                            if (IsEnableSendMode(source) == true)
                            {
                                // Each convertible source entry with Add, AddUpdate or Update
                                // consumes the next collected slot, and ConvertItem overwrites
                                // that existing object in place. Such entries beyond the collected
                                // slots are not written.
                                DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest = destList[IndexAddObj[moveCount]];
                                // Because dest already holds the list's object, ConvertItem
                                // allocates nothing and the slot keeps the same instance. That
                                // instance still gets a new ReferLicence object, and its EditFlag
                                // is taken from the source entry through GetEditFlag.
                                ConvertItem(source, ref dest);
                                moveCount++;
                            }
                            break;
	                    default:
                            break;
                    }
                }
            }
            // The return value is the count of overwritten entries, at most addCount; destList is
            // neither grown nor shrunk here.
            return moveCount;
        }

        /// <summary>
        /// 配信先の判定を行います。
        /// </summary>
        /// <param name="source">アドレス帳</param>
        /// <returns>true：配信先の判定を必要とする, false：配信先の判定を必要としない</returns>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr source)
        {
            // The result depends only on the send mode the entry reports: NotRegistered yields
            // false, and any other value yields true.
            DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.SendModeType SendModeType = source.WhatIsMySendMode();
            if (SendModeType == DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                SendModeType == DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                SendModeType == DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }
            else
            {
                return true;
            }
        }

        /// <summary>
        /// 5.0アドレス帳から7.1アドレス帳に変換を行います。
        /// </summary>
        /// <param name="source">変換前</param>
        /// <param name="dest">変換後</param>
        /// <returns>実行結果</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest)
        {
            // A null dest gets a new V719 entry, which the caller's ref variable also receives. A
            // non-null dest, such as the list entry MoveCollection passes, is overwritten in
            // place.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr();
            }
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
            converted.ReferLicence.ReferGroupNo = "0";

            // 送信時設定
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CSendConfiguration dConfig = converted.SendConfiguration;
            DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter.CSendConfiguration sConfig = source.SendConfiguration;
            dConfig.SendGroup = sConfig.SendGroup;
            // 送信モード通知設定
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CNotificationMode dNotificationMode = dConfig.NotificationMode;
            DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter.CNotificationMode sNotificationMode = sConfig.NotificationMode;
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
            DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter.CAddressInfo sAddrInfo = sConfig.AddressInfo;
            // Every address kind below is copied whatever SendMode says, so settings of modes not
            // in use carry over as well.
            dAddrInfo.SendMode = sAddrInfo.SendMode;
            // ・Eメール
            dAddrInfo.EmailMode.ToInfo = sAddrInfo.EmailMode.ToInfo;
            // ・FTPサーバー
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CFtpServerMode dFtpServer = dAddrInfo.FtpServerMode;
            DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter.CFtpServerMode sFtpServer = sAddrInfo.FtpServerMode;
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
            DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter.CSmbMode sSmbMode = sAddrInfo.SmbMode;
            dSmbMode.Host = sSmbMode.Host;
            dSmbMode.User = sSmbMode.User;
            dSmbMode.Password = sSmbMode.Password;
            dSmbMode.Folder = sSmbMode.Folder;
            // ・ボックス
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CBoxMode dBoxMode = dAddrInfo.BoxMode;
            DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter.CBoxMode sBoxMode = sAddrInfo.BoxMode;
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
            DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter.CIPAddressFaxMode sIPFax = sAddrInfo.IPAddressFaxMode;
            dIPFax.Host = sIPFax.Host;
            dIPFax.PortNo = sIPFax.PortNo;
            // ・WEBDAV
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CWebDavMode dWebDav = dAddrInfo.WebDavMode;
            DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter.CWebDavMode sWebDav = sAddrInfo.WebDavMode;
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
            DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter.CFaxConfiguration sFaxConfig = source.FaxConfiguration;
            // ・ネットワークファクスモード
            dFaxConfig.NetworkFaxMode.Model = sFaxConfig.NetworkFaxMode.Model;
            // ・ファクス共通モード
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CFaxCommonMode dFaxCommonMode = dFaxConfig.FaxCommonMode;
            DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter.CFaxCommonMode sFaxCommonMode = sFaxConfig.FaxCommonMode;
            dFaxCommonMode.FaxCapability = sFaxCommonMode.FaxCapability;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CCommLine dCommLine = dFaxCommonMode.CommLine;
            DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter.CCommLine sCommline = sFaxCommonMode.CommLine;
            dCommLine.IsAutoInfo = sCommline.IsAutoInfo;
            dCommLine.Line = sCommline.Line;
            dFaxCommonMode.IsOverseas = sFaxCommonMode.IsOverseas;
            dFaxCommonMode.IsEcmOFF = sFaxCommonMode.IsEcmOFF;
            dFaxCommonMode.IsV34ModemOFF = sFaxCommonMode.IsV34ModemOFF;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CInOutSide dInOutSide = dFaxCommonMode.InOutSide;
            DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter.CInOutSide sInOutSide = sFaxCommonMode.InOutSide;
            dInOutSide.Enable = sInOutSide.Enable;
            dInOutSide.Side = sInOutSide.Side;
            dFaxCommonMode.NumberOfOriginal = sFaxCommonMode.NumberOfOriginal;
            dFaxCommonMode.IsCheck = sFaxCommonMode.IsCheck;
            // ・ファクス送信モード
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CFaxSendMode dFaxSendMode = dFaxConfig.FaxSendMode;
            DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter.CFaxSendMode sFaxSendMode = sFaxConfig.FaxSendMode;
            dFaxSendMode.IsQuickSend = sFaxSendMode.IsQuickSend;
            dFaxSendMode.IsPasswordSend = sFaxSendMode.IsPasswordSend;
            dFaxSendMode.IsPollingSend = sFaxSendMode.IsPollingSend;
            dFaxSendMode.IsFCode = sFaxSendMode.IsFCode;
            dFaxSendMode.IdSend = sFaxSendMode.IdSend;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CTimer dTimer = dFaxSendMode.Timer;
            DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter.CTimer sTimer = sFaxSendMode.Timer;
            dTimer.IsEnable = sTimer.IsEnable;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CTimeAccessValue dTimeAccessValue = dTimer.TimeAccessValue;
            DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter.CTimeAccessValue sTimeAccessValue = sTimer.TimeAccessValue;
            dTimeAccessValue.Hour = sTimeAccessValue.Hour;
            dTimeAccessValue.Minute = sTimeAccessValue.Minute;
            dFaxSendMode.TxSUB = sFaxSendMode.TxSUB;
            dFaxSendMode.TxPWD = sFaxSendMode.TxPWD;
            // ・ifaxモード設定
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CCapability dIfaxCapability = dFaxConfig.IfaxMode.Capability;
            DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter.CCapability sIfaxCapability = sFaxConfig.IfaxMode.Capability;
            dIfaxCapability.IfaxCapability = sIfaxCapability.IfaxCapability;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CResolutionCapability dRC = dIfaxCapability.ResolutionCapability;
            DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter.CResolutionCapability sRC = sIfaxCapability.ResolutionCapability;
            // Each string flag goes through ChengeBoolean: "False" and "" both give false. Text
            // such as "yes" throws a FormatException, which leaves dest partly written and stops
            // the conversion. In MoveCollection, that dest is an entry already in the list.
            dRC.IsResol200_100 = ChengeBoolean(sRC.Resol200_100);
            dRC.IsResol200_200 = ChengeBoolean(sRC.Resol200_200);
            dRC.IsResol300_300 = ChengeBoolean(sRC.Resol300_300);
            dRC.IsResol400_400 = ChengeBoolean(sRC.Resol400_400);
            dRC.IsResol600_600 = ChengeBoolean(sRC.Resol600_600);
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CPaperCapability dPC = dIfaxCapability.PaperCapability;
            DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter.CPaperCapability sPC = sIfaxCapability.PaperCapability;
            dPC.IsFaxOriginalWidth1 = sPC.IsFaxOriginalWidth1;
            dPC.IsFaxOriginalWidth2 = sPC.IsFaxOriginalWidth2;
            dPC.IsFaxOriginalWidth3 = sPC.IsFaxOriginalWidth3;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CCompression dCompression = dIfaxCapability.Compression;
            DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter.CCompression sCompression = sIfaxCapability.Compression;
            dCompression.IsMh = sCompression.IsMh;
            dCompression.IsMr = sCompression.IsMr;
            dCompression.IsMmr = sCompression.IsMmr;
            dCompression.IsJbig = sCompression.IsJbig;

            // 差分情報
            converted.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V345toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        
        /// <summary>
        /// An empty string is caught before parsing because System.Convert.ToBoolean rejects it
        /// with a FormatException, whereas null passes through and yields false. "true" or "FALSE"
        /// parse in any letter case and with surrounding white space.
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
                // System is written out because inside this class the simple name Convert binds to
                // the Convert methods declared below, so Convert.ToBoolean would not compile.
                bRet = System.Convert.ToBoolean(strParam);
            }
            return bRet;
        }


        /// <summary>
        /// 5.0アドレス帳から7.1アドレス帳に変換を行う。
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this keeps every source entry, NotRegistered ones included,
            // and builds each one by reflection rather than through ConvertItem. Empty input gives
            // an empty collection, and null input throws at the foreach.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }
        /// <summary>
        /// 5.0アドレス帳から7.1アドレス帳に変換を行う
        /// </summary>
        /// <param name="source">5.0アドレス帳</param>
        /// <returns>7.1アドレス帳</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr();
            // 7.1の処理モードの初期化を実施(デフォルトに戻す)
            dest.SetDefault(true);
            //フィールドの自動変換を行う
            object objData = dest;
            CTransferByReflection.Transfer(source, ref objData, CTransferByReflection.CopyMethod.PropToField);
            // The edit flag is set after the transfer, so the value from GetEditFlag is the one
            // kept even if the transfer wrote an EditFlag field.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V345toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
