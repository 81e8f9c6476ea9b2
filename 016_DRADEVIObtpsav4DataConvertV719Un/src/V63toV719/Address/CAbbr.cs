/*
 * Converts V63 speed-dial (abbreviated address) entries into V719 entries, either as new objects
 * or by filling existing ones. CreateCollection and MoveCollection both filter entries through
 * IsEnableSendMode, so entries whose send mode is not registered, Box or Fax never reach the V719
 * list. Both then copy fields through ConvertItem. ConvertItem fills a given destination in place
 * or creates one when passed null. MoveCollection uses that to overwrite selected slots of an
 * existing V719 list. Convert works differently. It copies each entry through reflection without
 * filtering and without the ReferLicence forcing that ConvertItem applies.
 */
using System;
using System.Text;

using V63 = DRADEVIO.bt.psa.v4.DataObjectV63.Device;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device;
using CV63 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V63toV719.Common.CCommon;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V63toV719.Address
{
    /// <summary>
    /// 短縮情報クラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>短縮先コレクション作成</summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <returns>変換後リスト</returns>
        public static V719.Address.CAbbrCollection CreateCollection(V63.Address.CAbbrCollection sourceList)
        {
            // Builds a new list; entries rejected by IsEnableSendMode are dropped, so the result
            // can be shorter than sourceList and is empty for an empty source.
            V719.Address.CAbbrCollection destList = new DataObjectV719.Device.Address.CAbbrCollection();
            foreach (V63.Address.CAbbr source in sourceList)
            {
                // Reset to null on every pass so ConvertItem allocates a fresh V719 entry instead
                // of reusing the previous one.
                V719.Address.CAbbr dest = null;
                if (IsEnableSendMode(source))
                {
                    destList.Add(ConvertItem(source, ref dest));
                }
            }
            return destList;
        }

        /// <summary>短縮データコレクション更新</summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <param name="destList">変換後リスト</param>
        /// <param name="intStartIndex">開始位置</param>
        /// <returns>属性をActionとした短縮情報数</returns>
        public static int MoveCollection(V63.Address.CAbbrCollection sourceList, ref V719.Address.CAbbrCollection destList, int intStartIndex)
        {
            // arrAction collects indices of destination slots that may be overwritten, intArray
            // counts them, and returncount counts how many were actually filled.
            int[] arrAction = null;
            int intArray = 0;
            int returncount = 0;
            // tmpColl refers to the same list as destList, so the updates below change the
            // caller's list directly.
            V719.Address.CAbbrCollection tmpColl = destList;
            // Nothing is updated unless the start index is within the destination list, so a
            // start index beyond the last element returns zero.
            if (intStartIndex <= tmpColl.Count - 1)
            {
                // For an empty destination, Count - 1 is -1, so any non-negative start index skips
                // this block and the method returns 0.
                for (var j = intStartIndex; j <= tmpColl.Count - 1; j++)
                {
                    var tmpEditFlag = tmpColl[j].EditFlag;
                    // Only Appended or Registered destination slots are candidates, e.g. flags at
                    // indices 0..4 of Modified, Appended, Registered, Modified, Appended with
                    // start index 1 give arrAction = {1, 2, 4}.
                    if (tmpEditFlag == V719.Common.CEnumDefine.EEditFlag.Appended || tmpEditFlag == V719.Common.CEnumDefine.EEditFlag.Registered)
                    {
                        // Grows the index array by one each time a slot matches, copying the
                        // earlier indices across so their order of discovery is kept.
                        int[] tmpDatas = arrAction;
                        arrAction = new int[intArray + 1];
                        if (tmpDatas != null) { Array.Copy(tmpDatas, arrAction, Math.Min(intArray + 1, tmpDatas.Length)); }
                        arrAction[intArray] = j;
                        intArray++;
                    }
                }
                // If no destination slot qualified, the source list is never read and 0 is
                // returned.
                if (intArray > 0)
                {
                    foreach (V63.Address.CAbbr source in sourceList)
                    {
                        var tmpEditFlag = source.EditFlag;
                        // On the source side, Modified entries also qualify, unlike the
                        // destination scan above which accepts only Appended and Registered.
                        if ((tmpEditFlag == V63.Common.CEnumDefine.EEditFlag.Registered) ||
                            (tmpEditFlag == V63.Common.CEnumDefine.EEditFlag.Appended) ||
                            (tmpEditFlag == V63.Common.CEnumDefine.EEditFlag.Modified))
                        {
                            // Qualifying source entries fill the collected slots in order: with
                            // arrAction = {1, 2, 4} and three usable sources, they land in slots
                            // 1, 2 and 4.
                            if (IsEnableSendMode(source) == true && returncount < intArray)
                            {
                                // Once every collected slot has been filled, further qualifying
                                // source entries are skipped.
                                V719.Address.CAbbr dest = tmpColl[arrAction[returncount]];
                                // ConvertItem writes into the existing slot object in place,
                                // replacing its fields and its EditFlag, so the list keeps the
                                // same object references.
                                ConvertItem(source, ref dest);
                                returncount++;
                            }
                        }
                    }
                }
            }
            // The count returned never exceeds the number of collected slots, and it is smaller
            // when too few source entries qualify.
            return returncount;
        }

        /// <summary>送信先としてPanelから使用可能であるか判定する</summary>
        /// <param name="source">変換対象の短縮先情報</param>
        /// <returns>Panel送信先として有効一致の真偽/True有効 False無効</returns>
        private static bool IsEnableSendMode(V63.Address.CAbbr source)
        {
            // The send mode comes from the V63 entry itself, not from a separate field copied by
            // ConvertItem.
            V63.Common.CEnumDefine.SendModeType tmpType = source.WhatIsMySendMode();
            switch (tmpType)
            {
                case V63.Common.CEnumDefine.SendModeType.NotRegistered:
                case V63.Common.CEnumDefine.SendModeType.Box:
                case V63.Common.CEnumDefine.SendModeType.Fax:
                    return false;
            }
            // Every mode other than not registered, Box or Fax counts as usable.
            return true;
        }

        /// <summary>短縮先情報データ更新</summary>
        /// <param name="source">変換対象の短縮先情報</param>
        /// <param name="dest">変換後の短縮先情報</param>
        /// <returns>変換後の短縮先情報</returns>
        public static V719.Address.CAbbr ConvertItem(V63.Address.CAbbr source, ref V719.Address.CAbbr dest)
        {
            // A null dest means "create"; a non-null dest is updated in place, which is how
            // MoveCollection reuses list slots.
            if (dest == null)
            {
                dest = new DataObjectV719.Device.Address.CAbbr();
            }
            // Only ReferLicence is replaced with a new object below; every other nested section
            // such as SendConfiguration or FaxConfiguration is taken from dest and must already
            // exist there.
            V719.Address.CAbbr target = dest;

            //基本通信
            target.AbbrNo = source.AbbrNo;
            target.Name = source.Name;
            target.SearchKey = source.SearchKey;
            target.IsWellUse = source.IsWellUse;
            target.EnableCommunicationSetting = source.EnableCommunicationSetting;

            //パラメータ
            target.ReferLicence = new DataObjectV719.Device.Address.Parameter.CReferLicence();
            // The reference licence always ends up level-based with group "0"; only
            // ReferPossibleLevel comes from the source, so any V63 group number or licence type is
            // not carried over.
            target.ReferLicence.UseReferLicence = "Level";
            target.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            target.ReferLicence.ReferGroupNo = "0";

            //パラメータ.送信設定
            V719.Address.Parameter.CSendConfiguration tmpScA = target.SendConfiguration;
            // The three nested source objects read here and below must be non-null, because
            // source's nested sections are read without null checks.
            tmpScA.SendGroup = source.SendConfiguration.SendGroup;

            //パラメータ.送信設定.通知方法
            V719.Address.Parameter.CNotificationMode tmpScAScnm = tmpScA.NotificationMode;
            tmpScAScnm.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            tmpScAScnm.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            //パラメータ.Email情報
            V719.Address.Parameter.CEmailInfo tmpScAScce = tmpScA.EmailInfo;
            tmpScAScce.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            tmpScAScce.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            //パラメータ.送信先情報
            tmpScA.TargetAddressType = source.SendConfiguration.TargetAddressType;

            //パラメータ.送信先アドレス情報
            V719.Address.Parameter.CAddressInfo tmpScAScai = tmpScA.AddressInfo;
            // Every address-mode block (FTP, SMB, Box, Fax, IFAX, SIP-FAX, IP-FAX, WebDAV) is
            // copied regardless of which SendMode is active, so inactive modes keep their source
            // values too.
            tmpScAScai.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            tmpScAScai.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            //パラメータ.送信先アドレス情報.FTP-SERVERモード
            V719.Address.Parameter.CFtpServerMode tmpScAScaiScfm = tmpScAScai.FtpServerMode;
            tmpScAScaiScfm.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            // Credentials are copied as the source holds them, with no transformation.
            tmpScAScaiScfm.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            tmpScAScaiScfm.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            tmpScAScaiScfm.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            tmpScAScaiScfm.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            tmpScAScaiScfm.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            tmpScAScaiScfm.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            tmpScAScaiScfm.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            //パラメータ.送信先アドレス情報.SMB-SERVERモード
            V719.Address.Parameter.CSmbMode tmpScAScaiSsms = tmpScAScai.SmbMode;
            tmpScAScaiSsms.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            tmpScAScaiSsms.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            tmpScAScaiSsms.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            tmpScAScaiSsms.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            //パラメータ.送信先アドレス情報.BOXモード
            V719.Address.Parameter.CBoxMode tmpScAScaiScbm = tmpScAScai.BoxMode;
            tmpScAScaiScbm.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            tmpScAScaiScbm.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            //パラメータ.送信先アドレス情報.FAXモード
            tmpScAScai.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            //パラメータ.送信先アドレス情報.IFAXモード
            tmpScAScai.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            //パラメータ.送信先アドレス情報.SIP-FAXモード
            tmpScAScai.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            //パラメータ.送信先アドレス情報.IP-FAXモード
            V719.Address.Parameter.CIPAddressFaxMode tmpScAScaiScim = tmpScAScai.IPAddressFaxMode;
            tmpScAScaiScim.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            tmpScAScaiScim.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            //パラメータ.送信先アドレス情報.WebDAVモード
            V719.Address.Parameter.CWebDavMode tmpScAScaiScwm = tmpScAScai.WebDavMode;
            tmpScAScaiScwm.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            tmpScAScaiScwm.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            tmpScAScaiScwm.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            tmpScAScaiScwm.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            tmpScAScaiScwm.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            tmpScAScaiScwm.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            tmpScAScaiScwm.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            //パラメータ.送信先アドレス情報のプロパティ
            tmpScAScai.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            tmpScAScai.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            //パラメータ.送信先アドレス情報.認証に必要な情報
            tmpScAScai.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            tmpScAScai.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            tmpScAScai.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            // The S/MIME certificate data and size are copied as separate fields; nothing here
            // checks that they agree.
            tmpScAScai.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            //パラメータ.送信先アドレス情報のプロパティ
            tmpScAScai.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            //パラメータ.FAX共通設定
            V719.Address.Parameter.CFaxConfiguration tmpScC = target.FaxConfiguration;

            //パラメータ.FAX共通設定.Panelで当該短縮データを操作できるNetworkFAX情報
            tmpScC.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            //パラメータ.FAX共通設定.FAX共通モード
            V719.Address.Parameter.CFaxCommonMode tmpScCScfcm = tmpScC.FaxCommonMode;
            tmpScCScfcm.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            //パラメータ.FAX共通設定.FAX共通モード.外線番号
            V719.Address.Parameter.CCommLine tmpScCScfcmScoln = tmpScCScfcm.CommLine;
            tmpScCScfcmScoln.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            tmpScCScfcmScoln.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            //パラメータ.FAX共通設定.FAX共通モード
            tmpScCScfcm.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            tmpScCScfcm.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            tmpScCScfcm.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            //パラメータ.FAX共通設定.FAX共通モード.内外線切替設定
            V719.Address.Parameter.CInOutSide tmpScCScfcmScios = tmpScCScfcm.InOutSide;
            tmpScCScfcmScios.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            tmpScCScfcmScios.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            //パラメータ.FAX共通設定.FAX共通モード
            tmpScCScfcm.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            tmpScCScfcm.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            //パラメータ.FAX共通設定.FAX送信モード
            V719.Address.Parameter.CFaxSendMode tmpScCScfsm = tmpScC.FaxSendMode;
            tmpScCScfsm.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            tmpScCScfsm.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            tmpScCScfsm.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            tmpScCScfsm.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            tmpScCScfsm.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            //パラメータ.FAX共通設定.FAX送信モード.タイマー送信設定
            V719.Address.Parameter.CTimer tmpScCScfsmScst = tmpScCScfsm.Timer;
            tmpScCScfsmScst.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            //パラメータ.FAX共通設定.FAX送信モード.タイマー送信設定.送信時間
            V719.Address.Parameter.CTimeAccessValue tmpScCScfsmScstScsca = tmpScCScfsmScst.TimeAccessValue;
            tmpScCScfsmScstScsca.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            tmpScCScfsmScstScsca.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            //パラメータ.FAX共通設定.FAX送信モード
            tmpScCScfsm.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            tmpScCScfsm.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            //パラメータ.FAX共通設定.IFAXモード.IFAX機能設定
            V719.Address.Parameter.CCapability tmpScCScim = tmpScC.IfaxMode.Capability;
            tmpScCScim.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            //パラメータ.FAX共通設定.IFAXモード.IFAX機能設定.解像度機能
            V719.Address.Parameter.CResolutionCapability tmpScCScimSscc = tmpScCScim.ResolutionCapability;
            // The V63 resolution flags are strings, so each passes through ChengeBoolean; the
            // paper and compression flags below are copied directly without conversion.
            tmpScCScimSscc.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            tmpScCScimSscc.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            tmpScCScimSscc.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            tmpScCScimSscc.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            tmpScCScimSscc.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            //パラメータ.FAX共通設定.IFAXモード.IFAX機能設定.用紙サイズ機能
            V719.Address.Parameter.CPaperCapability tmpScCScimSspc = tmpScCScim.PaperCapability;
            tmpScCScimSspc.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            tmpScCScimSspc.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            tmpScCScimSspc.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            //パラメータ.FAX共通設定.IFAXモード.IFAX機能設定.圧縮方式機能
            V719.Address.Parameter.CCompression tmpScCScimSscn = tmpScCScim.Compression;
            tmpScCScimSscn.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            tmpScCScimSscn.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            tmpScCScimSscn.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            tmpScCScimSscn.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            //共通情報
            target.EditFlag = CV63.GetEditFlag(source.EditFlag);
            // dest is the same object as target, so the caller's ref variable and the return value
            // refer to the one converted entry; EditFlag is mapped through the common helper just
            // before this.
            return dest;
        }

        /// <summary>文字列真偽データ更新</summary>
        /// <param name="strParam">変換対象の文字列真偽</param>
        /// <returns>変換後の文字列真偽</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string gives false without parsing.
            bool blnParms = false;
            if (strParam != "")
            {
                // Convert.ToBoolean accepts "True" or "False" in any letter case, ignoring
                // surrounding white space, and returns false for null. Any other text throws
                // FormatException, which this method lets propagate.
                blnParms = System.Convert.ToBoolean(strParam);
            }
            return blnParms;
        }

        #region 2013.09.10 V63-V713 メソッド追加

        /// <summary>コレクションの変換</summary>
        /// <param name="sourceList">変換対象のコレクション</param>
        /// <returns>変換後のコレクション</returns>
        public static V719.Address.CAbbrCollection Convert(V63.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, every source entry is converted and added, with no
            // send-mode filtering, so the output has the same count and order as the input.
            V719.Address.CAbbrCollection res = new DataObjectV719.Device.Address.CAbbrCollection();
            foreach (V63.Address.CAbbr ite in sourceList)
            {
                res.Add(CAbbr.Convert(ite));
            }
            return res;
        }

        /// <summary>アイテムの変換</summary>
        /// <param name="source">変換対象のアイテム</param>
        /// <returns>変換後のアイテム データコピー用</returns>
        public static V719.Address.CAbbr Convert(V63.Address.CAbbr source)
        {
            // SetDefault(true) fills the new entry before the transfer, so any destination member
            // that the transfer does not write keeps its default.
            V719.Address.CAbbr destination = new V719.Address.CAbbr();
            destination.SetDefault(true);
            object objdest = destination;
            // objdest holds the same instance as destination, and destination is what gets
            // returned, so the copy takes effect through writes into that instance.
            CTransferByReflection.Transfer(source, ref objdest, CTransferByReflection.CopyMethod.PropToField);
            // Assigned after the transfer so the mapped edit flag overrides whatever the
            // reflection copy put there.
            destination.EditFlag = CV63.GetEditFlag(source.EditFlag);
            /*変換による補正はなし*/
            return destination;
        }

        #endregion
    }

}
