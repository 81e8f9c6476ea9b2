/*
 * Converts V70 abbreviated address entries into V719 entries, either field group by field group or
 * in bulk through reflection. CreateCollection and MoveCollection both filter with
 * IsEnableSendMode and fill entries with ConvertItem. The first builds a new list of fresh
 * entries, and the second overwrites, in place, the slots of an existing V719 list that carry an
 * Appended or Deleted flag. ConvertItem writes into the nested objects the destination already
 * owns and maps the edit flag through the common mapping. Convert instead relies on defaults plus
 * a reflection-based transfer and applies no send-mode filter.
 */
using System;
using CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V70toV719.Address
{
    /// <summary>
    /// 短縮アドレスの変換クラスです
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 指定された短縮アドレスのコレクションから短縮アドレスのコレクションを生成します
        /// </summary>
        /// <param name="sourceList">短縮アドレスのコレクション</param>
        /// <returns>短縮アドレスのコレクション</returns>
        public static DataObjectV719.Device.Address.CAbbrCollection CreateCollection(DataObjectV70.Device.Address.CAbbrCollection sourceList)
        {
            // The result holds only entries whose send mode passes IsEnableSendMode, in source
            // order, and an empty source gives an empty list.
            DataObjectV719.Device.Address.CAbbrCollection destList = new DataObjectV719.Device.Address.CAbbrCollection();
            DataObjectV719.Device.Address.CAbbr dest;

            // A null sourceList makes this foreach throw a NullReferenceException.
            foreach (DataObjectV70.Device.Address.CAbbr item in sourceList)
            {
                // dest is reset on each pass so that ConvertItem allocates a new entry; without
                // the reset, every item would overwrite and re-add the same instance.
                dest = null;

                if (IsEnableSendMode(item))
                {
                    //すべて変換する
                    destList.Add(ConvertItem(item, ref dest));
                }
            }

            // Filtered-out entries leave no gap or placeholder, so the result can be shorter than
            // the source.
            return destList;
        }

        /// <summary>
        /// 2プロジェクト前のデータをコレクションの指定されたスタート位置から、短縮アドレスの編集状況で
        /// マージします
        /// </summary>
        /// <param name="sourceList">2プロジェクト前の短縮アドレスのコレクション</param>
        /// <param name="destList">前プロジェクトの短縮アドレスのコレクション</param>
        /// <param name="intStartIndex">短縮アドレスをマージするスタート位置</param>
        /// <returns>マージした短縮アドレスの件数</returns>
        public static int MoveCollection(DataObjectV70.Device.Address.CAbbrCollection sourceList, ref DataObjectV719.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // The array grows by one element per recorded slot, and Array.Resize on a null
            // reference creates the first one-element array.
            int[] intArrayDestIndex = null;
            int intIndexCount = 0;
            int intMovecount = 0;
            // This is an alias of the caller's list: its entries are changed in place and the list
            // reference itself is never replaced.
            DataObjectV719.Device.Address.CAbbrCollection colDestList = destList;

            //共通部で追加された分を除いた領域にデータがない場合はマージを行わない
            if (intStartIndex < colDestList.Count)
            {
                //共通部で追加されたデータを除いて、「新規変更」と「削除」の短縮アドレスの件数分ループして、
                //編集された短縮アドレスのコレクション和の位置を記録する
                for (int i = intStartIndex; i <= colDestList.Count - 1; i++)
                {
                    // Only slots from intStartIndex to the end are scanned, so entries before that
                    // index are never overwritten.
                    DataObjectV719.Device.Common.CEnumDefine.EEditFlag editFlag = colDestList[i].EditFlag;
                    if ((editFlag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended) || (editFlag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted))
                    {
                        // For example, with five entries, intStartIndex 2, Appended at index 2 and
                        // Deleted at index 4, the array ends as [2, 4] and intIndexCount is 2.
                        Array.Resize(ref intArrayDestIndex, intIndexCount + 1);
                        intArrayDestIndex[intIndexCount] = i;
                        intIndexCount = intIndexCount + 1;
                    }
                }

                //編集された短縮アドレスが0件なら変換を行わない
                if (intIndexCount > 0)
                {
                    //短縮アドレス件数分現在のコレクションの数分ループ
                    foreach (DataObjectV70.Device.Address.CAbbr item in sourceList)
                    {
                        // Qualifying source entries are taken in source order and matched to the
                        // recorded slots in order; with slots [2, 4], the first such entry
                        // overwrites index 2, the second overwrites index 4, and the method
                        // returns 2.
                        DataObjectV70.Device.Common.CEnumDefine.EEditFlag editFlag = item.EditFlag;
                        //変更あり：新規変更：既存変更のデータ
                        if ((editFlag == CEnumDefine.EEditFlag.Registered) || (editFlag == CEnumDefine.EEditFlag.Registered) ||
                            (editFlag == CEnumDefine.EEditFlag.Modified))
                        {
                            //短縮アドレスの編集状況：講演者送信の場合は変換しない
                            if (IsEnableSendMode(item) && intMovecount < intIndexCount)
                            {
                                //編集状況："変更あり""新規""既存"の短縮アドレスをマージ対象として取得した位置情報から変換する
                                DataObjectV719.Device.Address.CAbbr destAbbr = colDestList[intArrayDestIndex[intMovecount]];
                                // Once every recorded slot is used, further qualifying source
                                // entries are not merged.
                                ConvertItem(item, ref destAbbr);
                                // ConvertItem receives the existing element, so it overwrites that
                                // entry's fields and edit flag in place instead of adding a new
                                // one; advancing the counter moves to the next recorded slot, so
                                // each slot is written at most once.
                                intMovecount = intMovecount + 1;
                            }
                        }
                    }
                }
            }

            // Number of destination slots overwritten; zero when the start index leaves no
            // entries or no slot is flagged New or Delete.
            return intMovecount;
        }

        /// <summary>
        /// 指定された短縮アドレスの送信方法がV70の変換対象となるかどうか返します
        /// </summary>
        /// <param name="source">短縮アドレス</param>
        /// <returns>変換対象の場合は true 、変換対象外の場合はfalse</returns>
        private static bool IsEnableSendMode(DataObjectV70.Device.Address.CAbbr source)
        {
            // Only the NotRegistered and Fax send modes are rejected; every other value that
            // WhatIsMySendMode returns counts as convertible, for both CreateCollection and
            // MoveCollection.
            CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();
            if ((sendMode == CEnumDefine.SendModeType.NotRegistered) ||
                (sendMode == CEnumDefine.SendModeType.Fax) ||
                (sendMode == CEnumDefine.SendModeType.NotRegistered))
            {
                //スピーカ送信、サーバFAX送信、機器内参照短縮アドレスの場合はデータ変換を行わない
                return false;
            }
            else
            {
                //スピーカ送信、サーバFAX送信、機器内参照短縮アドレス以外はデータ変換を行う
                return true;
            }
        }

        /// <summary>
        /// 指定された短縮アドレスのデータを別の短縮アドレスに変換します
        /// </summary>
        /// <param name="source">元の短縮アドレス</param>
        /// <param name="dest">変換後の短縮アドレス</param>
        /// <returns>変換後の短縮アドレス</returns>
        public static DataObjectV719.Device.Address.CAbbr ConvertItem(DataObjectV70.Device.Address.CAbbr source, ref DataObjectV719.Device.Address.CAbbr dest)
        {
            // A caller may pass an existing entry to overwrite in place, as MoveCollection does,
            // or pass null to get a new entry, which is also handed back through the ref.
            if (dest == null)
            {
                dest = new DataObjectV719.Device.Address.CAbbr();
            }

            DataObjectV719.Device.Address.CAbbr newDest = dest;

            //--------------------------------------------------------
            // 短縮アドレスのコピー
            //--------------------------------------------------------
            newDest.AbbrNo = source.AbbrNo;
            newDest.Name = source.Name;
            newDest.SearchKey = source.SearchKey;
            newDest.IsWellUse = source.IsWellUse;

            // V70で追加した値
            newDest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // 機器内参照の設定(V70以降追加)
            newDest.ReferLicence = new DataObjectV719.Device.Address.Parameter.CReferLicence();
            // The reference licence is always replaced by a new object, with the usage mode fixed
            // to "Level" and the group number fixed to "0"; only the possible level comes from the
            // source.
            newDest.ReferLicence.UseReferLicence = "Level";
            newDest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            newDest.ReferLicence.ReferGroupNo = "0";

            //------------------------------------------
            // 送信先設定
            //------------------------------------------
            DataObjectV719.Device.Address.Parameter.CSendConfiguration destSend = newDest.SendConfiguration;
            // SendConfiguration and its nested parts are not created here but written through the
            // instances dest already holds, so those must be non-null, as must every nested source
            // object that is read.
            destSend.SendGroup = source.SendConfiguration.SendGroup;

            //------------------------------------------
            // 送信完了通知
            //------------------------------------------
            DataObjectV719.Device.Address.Parameter.CNotificationMode destNotice = destSend.NotificationMode;
            destNotice.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destNotice.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            //------------------------------------------
            // メール通知の件名・本文
            //------------------------------------------
            DataObjectV719.Device.Address.Parameter.CEmailInfo destEmail = destSend.EmailInfo;
            destEmail.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destEmail.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            //-------------------------------
            // 送信先アドレス種別
            //-------------------------------
            destSend.TargetAddressType = source.SendConfiguration.TargetAddressType;

            //------------------------------------------
            // 送信先アドレスの各送信方法の設定
            //------------------------------------------
            DataObjectV719.Device.Address.Parameter.CAddressInfo destAdr = destSend.AddressInfo;

            //送信方法
            destAdr.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            //-------------------
            // メールアドレス設定
            //-------------------
            destAdr.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            //-------------------
            // FTPサーバ設定
            //-------------------
            DataObjectV719.Device.Address.Parameter.CFtpServerMode destFTP = destAdr.FtpServerMode;
            destFTP.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destFTP.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destFTP.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destFTP.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destFTP.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destFTP.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destFTP.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destFTP.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            //-------------------
            // スモーク設定
            //-------------------
            DataObjectV719.Device.Address.Parameter.CSmbMode destSMB = destAdr.SmbMode;
            destSMB.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destSMB.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destSMB.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destSMB.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            //-------------------
            // BOX設定
            //-------------------
            DataObjectV719.Device.Address.Parameter.CBoxMode destBox = destAdr.BoxMode;
            destBox.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destBox.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            //-------------------
            // FAX設定
            //-------------------
            destAdr.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            //-------------------
            // IFAX設定
            //-------------------
            destAdr.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            //-------------------
            // SFAX設定
            //-------------------
            destAdr.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            //-------------------
            // IP-FAX設定
            //-------------------
            DataObjectV719.Device.Address.Parameter.CIPAddressFaxMode destIPFax = destAdr.IPAddressFaxMode;
            destIPFax.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destIPFax.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            // 2.2.1プロジェクトで追加
            DataObjectV719.Device.Address.Parameter.CWebDavMode destWebDAV = destAdr.WebDavMode;
            destWebDAV.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destWebDAV.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destWebDAV.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destWebDAV.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destWebDAV.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destWebDAV.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destWebDAV.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            //短縮アドレス番号
            destAdr.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            //グループ短縮アドレス番号
            destAdr.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            // SMIMEの設定(2.1.1プロジェクトでプロパティを変更)
            destAdr.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            // The S/MIME setting is filled field by field into dest's existing object rather than
            // replaced, unlike ReferLicence above.
            destAdr.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destAdr.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destAdr.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            destAdr.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            //--------------------------------------------------------
            // 機能別設定
            //--------------------------------------------------------
            DataObjectV719.Device.Address.Parameter.CFaxConfiguration destFax = newDest.FaxConfiguration;
            //------------------------
            // FaxNetwork設定
            //------------------------
            destFax.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            //------------------------
            // FAX共通モード設定
            //------------------------
            DataObjectV719.Device.Address.Parameter.CFaxCommonMode destFaxCom = destFax.FaxCommonMode;
            destFaxCom.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            //-----------------
            //通信回線
            //-----------------
            DataObjectV719.Device.Address.Parameter.CCommLine destCommLine = destFaxCom.CommLine;
            destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            destFaxCom.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            destFaxCom.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            destFaxCom.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            DataObjectV719.Device.Address.Parameter.CInOutSide destSide = destFaxCom.InOutSide;
            destSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            destFaxCom.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            destFaxCom.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            //------------------------
            // FAX送信モード設定
            //------------------------
            DataObjectV719.Device.Address.Parameter.CFaxSendMode destFaxSend = destFax.FaxSendMode;
            destFaxSend.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            destFaxSend.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            destFaxSend.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            destFaxSend.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            destFaxSend.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            DataObjectV719.Device.Address.Parameter.CTimer destTime = destFaxSend.Timer;
            destTime.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            DataObjectV719.Device.Address.Parameter.CTimeAccessValue destTimeSub = destTime.TimeAccessValue;
            destTimeSub.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            destTimeSub.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            destFaxSend.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            destFaxSend.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            //------------------------
            // IFAX設定
            //------------------------
            DataObjectV719.Device.Address.Parameter.CCapability destCabCapa = destFax.IfaxMode.Capability;
            destCabCapa.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            DataObjectV719.Device.Address.Parameter.CResolutionCapability destResolCapa = destCabCapa.ResolutionCapability;
            // The source resolution flags are strings, and ChengeBoolean turns "" and "0" into
            // false and "1" into true.
            destResolCapa.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destResolCapa.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destResolCapa.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destResolCapa.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destResolCapa.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            DataObjectV719.Device.Address.Parameter.CPaperCapability destPaperCapa = destCabCapa.PaperCapability;
            // The paper width and compression flags are assigned without any conversion, unlike
            // the resolution flags above.
            destPaperCapa.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destPaperCapa.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destPaperCapa.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            DataObjectV719.Device.Address.Parameter.CCompression destCompression = destCabCapa.Compression;
            destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            //--------------------------------------------------------
            // 編集フラグ
            //--------------------------------------------------------
            newDest.EditFlag
                = UnityToUnity.V70toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            // The edit flag is set last through the common mapping, and the returned object is the
            // same instance dest refers to, so the return value and the ref argument agree.
            return dest;
        }

        /// <summary>
        /// 値を置き換える
        /// </summary>
        /// <param name="strParam">"0"又は"1"または空の文字列</param>
        /// <returns>string.Emptyの場合 false、"0"の場合 false、"1"の場合 true</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // Any text other than "", "0" or "1" goes to Convert.ToBoolean, which accepts "True"
            // or "False" in any letter case and throws a FormatException for anything else; a null
            // value also reaches that call and yields false.
            if (strParam == "")
            {
                return false;
            }
            else if (strParam == "0")
            {
                return false;
            }
            else if (strParam == "1")
            {
                return true;
            }
            else
            {
                return System.Convert.ToBoolean(strParam);
            }
        }

        /// <summary>
        /// 指定された短縮アドレスのコレクションから、別の短縮アドレスのコレクションに変換します
        /// </summary>
        /// <param name="sourceList">短縮アドレスのコレクション</param>
        /// <returns>短縮アドレスのコレクション</returns>
        public static DataObjectV719.Device.Address.CAbbrCollection Convert(DataObjectV70.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this method converts every entry with no send-mode filter,
            // and an empty source gives an empty list.
            DataObjectV719.Device.Address.CAbbrCollection destList = new DataObjectV719.Device.Address.CAbbrCollection();

            foreach (DataObjectV70.Device.Address.CAbbr item in sourceList)
            {
                destList.Add(Convert(item));
            }

            return destList;
        }

        /// <summary>
        /// 指定された短縮アドレスのデータを別の短縮アドレスに変換します
        /// </summary>
        /// <param name="source">元の短縮アドレス</param>
        /// <returns>変換後の短縮アドレス</returns>
        public static DataObjectV719.Device.Address.CAbbr Convert(DataObjectV70.Device.Address.CAbbr source)
        {
            // SetDefault runs before the transfer, because if it ran afterwards it could reset the
            // values copied from the source.
            DataObjectV719.Device.Address.CAbbr dest = new DataObjectV719.Device.Address.CAbbr();
            dest.SetDefault(true);

            //--------------------------------------------------------
            // 短縮アドレスへのコピー
            //--------------------------------------------------------
            object destObj = dest;
            // destObj is needed because a ref parameter of type object requires a variable of
            // exactly that type; the method then goes on using dest, so only changes made to this
            // same instance reach the result.
            CTransferByReflection.Transfer(
                source, ref destObj, CTransferByReflection.CopyMethod.PropToField);

            //--------------------------------------------------------
            // 編集フラグ
            //--------------------------------------------------------
            dest.EditFlag
                = UnityToUnity.V70toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            // The edit flag was reassigned after the transfer, so the mapped value replaces
            // whatever the transfer left in that member.
            return dest;
        }
    }
}
