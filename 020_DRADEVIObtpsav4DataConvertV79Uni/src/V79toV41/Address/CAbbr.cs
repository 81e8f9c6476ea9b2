/*
 * Converts V79 address-book entries into V41 entries in three ways. CreateCollection builds a new
 * list of only the entries whose send mode is registered, copying each through ConvertItem's
 * explicit field-by-field mapping. MoveCollection writes changed source entries over existing
 * destination entries flagged Modified or Deleted. Convert builds a list of every entry by
 * reflection after applying defaults. ConvertItem and the reflection path both set the edit flag
 * last, from the source flag through Common.CCommon.GetEditFlag. IsEnableSendMode and
 * ChengeBoolean are private helpers for the send-mode filter and for string-to-boolean fields.
 */
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Abstract;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV41.Address
{
    public class CAbbr
    {
        #region ConvertCollection

        /// <summary>
        /// v4→v4のConvert
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DataObjectV41.Device.Address.CAbbrCollection CreateCollection(DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            //v4前バージョンのRetVal
            DataObjectV41.Device.Address.CAbbrCollection objRetVal = new DataObjectV41.Device.Address.CAbbrCollection();

            // Entries are visited in source order and each kept entry is appended, so the result
            // keeps the source's relative order but may be shorter; an empty source gives an empty
            // collection.
            foreach (DataObjectV79.Device.Address.CAbbr objSource in sourceList)
            {
                // retItem starts as null so ConvertItem allocates a fresh V41 entry for every
                // appended item instead of reusing one.
                DataObjectV41.Device.Address.CAbbr retItem = null;
                if (IsEnableSendMode(objSource))
                {
                    objRetVal.Add(ConvertItem(objSource, ref retItem));
                }
            }


            return objRetVal;
        }


        /// <summary>
        /// 差異データリスト生成
        /// </summary>
        /// <param name="sourceList">送側</param>
        /// <param name="destList">受側</param>
        /// <param name="intStartIndex">既存データの既存データ開始位置</param>
        /// <returns>変換数</returns>
        public static int MoveCollection(DataObjectV79.Device.Address.CAbbrCollection sourceList, ref DataObjectV41.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Returns how many destination entries were overwritten. First it collects the
            // indexes, from intStartIndex onward, of destination entries flagged Modified or
            // Deleted; then it walks the source and writes each Modified, Deleted or Registered
            // entry with an enabled send mode into those slots in order. Example: destList has 5
            // entries, the start is 2, and entries 2 and 4 are Modified, so the slots are {2, 4};
            // three qualifying source entries fill slot 2, then slot 4, the third ends the loop,
            // and 2 is returned.
            int[] intReplaceIndex = null;
            int intReplaceIndexLen = 0;
            int intConvertItemCount = 0;

            // Runs only when the start index is within the list; with a start index past the last
            // index, or an empty list, nothing is converted and 0 is returned.
            if (intStartIndex <= (destList.Count - 1))
            {
                //置換位置抽出
                for (int intLoop1 = intStartIndex; intLoop1 <= (destList.Count - 1); intLoop1++)
                {
                    if ((destList[intLoop1].EditFlag == DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified) ||
                        (destList[intLoop1].EditFlag == DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted))
                    {
                        // The index array starts as null and grows by one element per match;
                        // Array.Resize treats a null array as empty, so the first match yields an
                        // array of length 1.
                        Array.Resize<int>(ref intReplaceIndex, intReplaceIndexLen + 1);
                        intReplaceIndex[intReplaceIndexLen] = intLoop1;
                        intReplaceIndexLen++;
                    }
                }

                // With no Modified or Deleted destination entry in range, the source is never read
                // and 0 is returned.
                if (intReplaceIndexLen > 0)
                {
                    //置換要素生成
                    foreach (DataObjectV79.Device.Address.CAbbr objSource in sourceList)
                    {
                        // The source side also accepts Registered entries, while the destination
                        // side only offers Modified or Deleted slots.
                        if ((objSource.EditFlag == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified) ||
                            (objSource.EditFlag == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted) ||
                            (objSource.EditFlag == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered))
                        {
                            if (IsEnableSendMode(objSource))
                            {
                                // Once every collected slot is used, the remaining source entries
                                // are not written.
                                if (intConvertItemCount >= intReplaceIndexLen) break;
                                // refItem holds the existing destination object, so ConvertItem
                                // writes into it in place and the entry in the list is updated.
                                DataObjectV41.Device.Address.CAbbr refItem = destList[intReplaceIndex[intConvertItemCount]];

                                // The return value of ConvertItem is not needed here because the
                                // write happens through refItem.
                                ConvertItem(objSource, ref refItem);

                                intConvertItemCount++;
                            }
                        }
                    }   //foreach (var objSource in sourceList)
                }   //if (intReplaceIndexLen > 0)
            }   //if (intStartIndex <= (destList.Count - 1)) 

            // The count is at most the number of collected slots, and lower when fewer qualifying
            // source entries exist.
            return intConvertItemCount;
        }
        #endregion ConvertCollection

        /// <summary>
        /// FaxMode送信設定判定
        /// </summary>
        /// <param name="source">送信元のUnity格納郵送先関連情報のインスタンス</param>
        /// <returns>string列挙子</returns>
        private static bool IsEnableSendMode(DataObjectV79.Device.Address.CAbbr source)
        {
            // Returns false only when the send mode reported by WhatIsMySendMode is NotRegistered;
            // every other mode counts as enabled.
            DataObjectV79.Device.Common.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();
            if (sendMode == DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered
                || sendMode == DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered
                || sendMode == DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }


            return true;
        }

        /// <summary>
        /// v4→v4のConveret
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DataObjectV41.Device.Address.CAbbr ConvertItem(DataObjectV79.Device.Address.CAbbr source, ref DataObjectV41.Device.Address.CAbbr dest)
        {
            //v4
            if (dest == null)
            {
                // A null dest gets a new entry; a non-null dest is overwritten field by field in
                // place, which is how MoveCollection reuses existing destination entries. Fields
                // not assigned below keep the values dest already had.
                dest = new DataObjectV41.Device.Address.CAbbr();
            }

            //宛先番号
            dest.AbbrNo = source.AbbrNo;
            //登録名
            dest.Name = source.Name;
            //検索文字列　
            dest.SearchKey = source.SearchKey;

            dest.IsWellUse = source.IsWellUse;

            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;


            // ReferLicence is replaced with a new object, so earlier values on dest are dropped:
            // the use mode is always "Level", the group number always "0", and only the permitted
            // level comes from the source.
            dest.ReferLicence = new DataObjectV41.Device.Address.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            // The sub-objects of SendConfiguration, and later of FaxConfiguration, are taken from
            // dest and filled in place, so dest must already hold them; this method does not
            // create them.
            DataObjectV41.Device.Address.Parameter.CSendConfiguration objSendConfiguration = dest.SendConfiguration;

            //一斉送信
            objSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            //通知設定
            DataObjectV41.Device.Address.Parameter.CNotificationMode objNotificationMode = objSendConfiguration.NotificationMode;
            objNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            objNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            //Eメール関連情報
            DataObjectV41.Device.Address.Parameter.CEmailInfo objEmailInfo = objSendConfiguration.EmailInfo;
            objEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            objEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            //送信先

            objSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
            // AddressInfo holds the target details for each send mode (FTP, SMB, box, fax, IP fax,
            // WebDAV, S/MIME), and every one of them is copied no matter which SendMode is
            // selected.
            DataObjectV41.Device.Address.Parameter.CAddressInfo objAddressInfo = objSendConfiguration.AddressInfo;
            //送信先情報
            objAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            objAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            //FTPサーバモード
            //Unity4は4096文字まで設定可能なためサイズ調整はしない（DC_002に合わせる）
            DataObjectV41.Device.Address.Parameter.CFtpServerMode objFtpServerMode = objAddressInfo.FtpServerMode;
            objFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            objFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            objFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            objFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            objFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            objFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            objFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            objFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            //SMBモード
            DataObjectV41.Device.Address.Parameter.CSmbMode objSmbMode = objAddressInfo.SmbMode;
            objSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            objSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            objSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            objSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            //Boxモード
            DataObjectV41.Device.Address.Parameter.CBoxMode objBoxMode = objAddressInfo.BoxMode;
            objBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            objBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            //Faxモード
            objAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            objAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            //high speed fax sip-->>>
            objAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            //high speed fax sip-<<<

            //ip-fax-->>>
            DataObjectV41.Device.Address.Parameter.CIPAddressFaxMode objIPAddressFaxMode = objAddressInfo.IPAddressFaxMode;
            objIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            objIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            //ip-fax<<<

            //WebDAVモード
            DataObjectV41.Device.Address.Parameter.CWebDavMode objWebDavMode = objAddressInfo.WebDavMode;
            objWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            objWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            objWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            objWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            objWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            objWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            objWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            //宛先番号
            objAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            //グループ宛先番号
            objAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            //S/MIME用設定： 送信時の暗号化をユーザー
            objAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            // The S/MIME certificate size and data are copied as separate fields, so the size is
            // not recomputed from the data here.
            objAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            objAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            objAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            objAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            #region FaxConfiguration

            DataObjectV41.Device.Address.Parameter.CFaxConfiguration objFaxConfiguration = dest.FaxConfiguration;

            //v4　v2のごのみ
            objFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            ///FAXモードFAX関連情報
            DataObjectV41.Device.Address.Parameter.CFaxCommonMode objFaxCommonMode = objFaxConfiguration.FaxCommonMode;
            //送信可否

            objFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            //通信回線設定情報
            DataObjectV41.Device.Address.Parameter.CCommLine objCommLine = objFaxCommonMode.CommLine;
            objCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            objCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            // The destination CommLine is set only when the source line is "Line3" or "Line4", and
            // then it becomes "None"; for any other source value the destination keeps the
            // CommLine it already had.
            if ((source.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line3"))
                || (source.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line4")))
            {
                objCommLine.CommLine = "None";
            }

            //海外設定 v4→v4
            objFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            //ECM OFF設定 v4→v4
            objFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            //【CMUnity740】V.34回線OFF追加
            objFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            //入出側とCいり設定
            DataObjectV41.Device.Address.Parameter.CInOutSide objInOutSide = objFaxCommonMode.InOutSide;
            objInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            objInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            //ファクス原稿枚数
            objFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;

            //宛先誤り防止用確認画面表示
            objFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            //FAXモードFAX送信設定
            DataObjectV41.Device.Address.Parameter.CFaxSendMode objFaxSendMode = objFaxConfiguration.FaxSendMode;
            //クイック送信
            objFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            //パスワード送信
            objFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            //ポーリング送信
            objFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            //Fコード送信
            objFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            //ID送信
            objFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            //タイマー
            DataObjectV41.Device.Address.Parameter.CTimer objTimer = objFaxSendMode.Timer;
            // The timer and its time value are read from dest like the other parameter groups, and
            // hour and minute are copied as they are.
            objTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            //タイマー送信使用時間
            DataObjectV41.Device.Address.Parameter.CTimeAccessValue objTimeAccessValue = objTimer.TimeAccessValue;
            //時
            objTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            //分
            objTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            //Tx　SUB ⇒　FxApprovalシンプル情報
            objFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            //Tx　PWD　⇒　FxApprovalパスワード
            objFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            //Iファクスモード　送信機能情報
            DataObjectV41.Device.Address.Parameter.CCapability objCapability = objFaxConfiguration.IfaxMode.Capability;
            // In the I-fax capability block only the resolution flags need conversion; the paper
            // width and compression flags are assigned directly.
            objCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            //解像度
            DataObjectV41.Device.Address.Parameter.CResolutionCapability objResolutionCapability = objCapability.ResolutionCapability;
            // The source resolution flags are strings while the V41 flags are booleans, so each
            // one goes through ChengeBoolean.
            objResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            objResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            objResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            objResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            objResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            //原稿サイズ
            DataObjectV41.Device.Address.Parameter.CPaperCapability objPaperCapability = objCapability.PaperCapability;
            objPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            objPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            objPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            //イメージ圧縮
            DataObjectV41.Device.Address.Parameter.CCompression objCompression = objCapability.Compression;
            objCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            objCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            objCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            objCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            #endregion FaxConfiguration

            //更新フラグ
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // The returned object is the same instance as dest, so callers may use either the
            // return value or the ref argument.
            return dest;
        }

        /// <summary>
        /// The empty string gives false, and anything else goes to Convert.ToBoolean, which returns
        /// false for null, accepts "True" or "False" in any letter case, and throws FormatException
        /// for other text, which ends the conversion of that entry.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            if (strParam == "")
            {
                return false;
            }

            return System.Convert.ToBoolean(strParam);
        }



        #region ConvertItem



        /// <summary>
        /// v4→v4のConvert
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DataObjectV41.Device.Address.CAbbrCollection Convert(DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            //v4前バージョンのRetVal
            DataObjectV41.Device.Address.CAbbrCollection objRetVal = new DataObjectV41.Device.Address.CAbbrCollection();

            // Unlike CreateCollection, every source entry is converted with no send-mode filter,
            // and through reflection rather than ConvertItem.
            foreach (DataObjectV79.Device.Address.CAbbr objSource in sourceList)
            {
                objRetVal.Add(Convert(objSource));
            }


            return objRetVal;
        }




        /// <summary>
        /// v4→v4のConveret
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV41.Device.Address.CAbbr Convert(DataObjectV79.Device.Address.CAbbr source)
        {
            //v4
            DataObjectV41.Device.Address.CAbbr dest = new DataObjectV41.Device.Address.CAbbr();

            // Defaults are applied first, so the reflection copy afterwards overwrites only what
            // it maps and everything else keeps the value SetDefault gave it.
            dest.SetDefault(true);

            // Transfer takes its target as a ref parameter of type object, which needs a variable
            // of type object rather than dest itself.
            object objDest = dest;
            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.FieldToProp);

            //更新フラグ
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // EditFlag is assigned after the reflection copy so the converted flag wins over
            // anything Transfer wrote to it.
            return dest;
        }




        #endregion ConvertItem
    }
}
