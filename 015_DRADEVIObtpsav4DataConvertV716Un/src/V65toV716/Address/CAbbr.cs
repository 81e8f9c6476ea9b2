// Written from the V65toV79 copy of this class in DataConvertV79 (020), read as V7.16.
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V65toV716.Address
{
    using System;
    using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
    using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.Parameter;
    using V716Address = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
    using V65Address = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address;
    using V65Common = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common;

    /// <summary>
    /// Converts V65 abbreviated address book entries to V716. Entries whose send mode is None, IP
    /// address fax or SIP fax are dropped by CreateCollection and MoveCollection, but the two
    /// Convert overloads copy every entry.
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// コレクションを作成する
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static CAbbrCollection CreateCollection(V65Address.CAbbrCollection sourceList)
        {
            // The result holds only the source entries whose send mode passes IsEnableSendMode, in
            // source order, so its count can be smaller than the source count; an empty source
            // gives an empty collection.
            CAbbrCollection destList = new CAbbrCollection();

            foreach (V65Address.CAbbr source in sourceList)
            {
                // Reset to null on each pass so that ConvertItem allocates a fresh V716 entry,
                // instead of overwriting the entry added on the previous pass.
                V716Address.CAbbr dest = null;

                // Entries reported as None, NotRegistered or SipFax are skipped here and leave no
                // gap in destList.
                if (IsEnableSendMode(source))
                {
                    // ConvertItem fills the dest it allocates and also returns it, so the returned
                    // object is the one added.
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return destList;
        }

        /// <summary>
        /// 配列内のデータをコピー
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        /// <returns></returns>
        public static int MoveCollection(V65Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {
            // Holds the destList positions that may be overwritten, in ascending order; it stays
            // null until the first Deleted or Modified entry is found.
            int[] arrSourceIndex = null;
            int intSourceIndexLen = 0;
            // Counts source entries written so far, so it is both the next slot to use and the
            // method's result.
            int intDestIndex = 0;

            // Nothing is done when intStartIndex is past the last index. With 5 entries,
            // a start of 4 is processed but a start of 5 returns 0.
            if (intStartIndex <= (destList.Count - 1))
            {
                // destListにある対象EditFlagのインデックス取得
                for (int intIndex = intStartIndex; intIndex <= destList.Count - 1; intIndex++)
                {
                    // The initial Appended value is a placeholder that the next line replaces.
                    CEnumDefine.EEditFlag eEditFlag = CEnumDefine.EEditFlag.Appended;

                    eEditFlag = destList[intIndex].EditFlag;

                    // Only Deleted and Modified entries become slots. For flags [Registered,
                    // Deleted, Appended, Modified] and a start of 0, the slots are positions 1 and
                    // 3.
                    if (eEditFlag == CEnumDefine.EEditFlag.Deleted || eEditFlag == CEnumDefine.EEditFlag.Modified)
                    {
                        int[] arrTmp = arrSourceIndex;

                        // The array grows by one element for each match, and the old contents are
                        // copied across. For example, with slots {1}, a match at 3 gives a new
                        // array of length 2 that receives the 1 and then the 3.
                        arrSourceIndex = new int[intSourceIndexLen + 1];
                        if (arrTmp != null)
                        {
                            // intSourceIndexLen equals arrTmp.Length at this point, so the Min
                            // always picks the old length and the whole previous array is copied.
                            Array.Copy(arrTmp, arrSourceIndex, Math.Min(intSourceIndexLen + 1, arrTmp.Length));
                        }
                        // The new slot goes in the last element, which keeps the slots in
                        // ascending destList order.
                        arrSourceIndex[intSourceIndexLen] = intIndex;

                        intSourceIndexLen++;
                    }
                }

                // sourceListにあるデータ変換
                if (intSourceIndexLen > 0)
                {
                    // Each qualifying source entry takes the next collected slot in order.
                    // Qualifying source entries beyond the Delete or Modify slots are not written.
                    foreach (V65Address.CAbbr source in sourceList)
                    {
                        // Stops once every slot is filled. With 2 slots, a third qualifying source
                        // entry is never read.
                        if (intDestIndex >= intSourceIndexLen) break;
                        V65Common.CEnumDefine.EEditFlag eEditFlag = V65Common.CEnumDefine.EEditFlag.Appended;

                        eEditFlag = source.EditFlag;

                        // Source entries flagged Deleted, NotRegistered, OnError or
                        // OnErrorDuplicate are passed over and do not use up a slot.
                        if (eEditFlag == V65Common.CEnumDefine.EEditFlag.Appended || eEditFlag == V65Common.CEnumDefine.EEditFlag.Modified || eEditFlag == V65Common.CEnumDefine.EEditFlag.Registered)
                        {
                            // A qualifying flag with a filtered send mode is also skipped without
                            // using a slot, so the next accepted source entry takes that slot.
                            if (IsEnableSendMode(source))
                            {
                                // The existing V716 object is overwritten in place. Its EditFlag is
                                // then replaced with one mapped from the source flag.
                                V716Address.CAbbr obj = destList[arrSourceIndex[intDestIndex]];
                                // obj is not null, so ConvertItem writes into the object already
                                // in destList and does not replace it. Any field that ConvertItem
                                // does not assign keeps the value the slot had before.
                                ConvertItem(source, ref obj);
                                // The slot counter advances only after a successful write. In the
                                // example above, the first two accepted source entries go to
                                // positions 1 and 3, and the method returns 2.
                                intDestIndex++;
                            }
                        }
                    }
                }
            }

            // Returns 0 when intStartIndex is out of range, when no Deleted or Modified entry
            // follows it, or when no source entry qualifies.
            return intDestIndex;
        }

        /// <summary>
        /// Returns false for the send modes that are not carried into V716 by this path: None, IP
        /// address fax and SIP fax.
        /// </summary>
        private static bool IsEnableSendMode(V65Address.CAbbr source)
        {
            V65Common.CEnumDefine.SendModeType eSendMode = source.WhatIsMySendMode();
            // The send modes rejected here are exactly None, NotRegistered and SipFax. Every other
            // mode reported by WhatIsMySendMode is accepted.
            if (eSendMode == V65Common.CEnumDefine.SendModeType.None ||
                eSendMode == V65Common.CEnumDefine.SendModeType.NotRegistered ||
                eSendMode == V65Common.CEnumDefine.SendModeType.SipFax)
            {
                return false;
            }
            return true;
        }
        /// <summary>
        /// 静的データコピー
        /// </summary>
        /// <param name="dest"></param>
        /// <param name="source"></param>
        /// <returns></returns>
        public static V716Address.CAbbr ConvertItem(V65Address.CAbbr source, ref V716Address.CAbbr dest)
        {
            // A null dest gets a new entry. A non-null dest is reused as it is, which is how
            // MoveCollection overwrites existing entries.
            if (dest == null)
            {
                dest = new V716Address.CAbbr();
            }

            // From here on, values are copied field by field into the sub-objects that dest
            // already holds. Sub-objects are not replaced, except for ReferLicence.
            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is always rebuilt, so any licence data already on a reused dest is
            // discarded. Only ReferPossibleLevel comes from the source.
            dest.ReferLicence = new CReferLicence();
            // Each converted entry is set to level-based reference, whatever the source held.
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            // The group number is fixed to "0" rather than taken from the source.
            dest.ReferLicence.ReferGroupNo = "0";

            // 送信機能管理
            CSendConfiguration sendConfiguration = dest.SendConfiguration;
            // Every value written below is read through source.SendConfiguration and the objects
            // beneath it, so the source must have them all present.
            sendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            // 通知管理
            CNotificationMode notificationMode = sendConfiguration.NotificationMode;
            notificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            notificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            // メール情報
            CEmailInfo emailInfo = sendConfiguration.EmailInfo;
            emailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            emailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            // 送信先種別管理
            sendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // アドレス情報
            CAddressInfo addressInfo = sendConfiguration.AddressInfo;
            // SendMode is copied as it is. Entries in filtered modes reach this line only through
            // the two Convert overloads, and those do not call ConvertItem.
            addressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            // メールアドレス情報
            addressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // FTPサーバー管理
            CFtpServerMode ftpServerMode = addressInfo.FtpServerMode;
            // The FTP, SMB, box, fax, iFax, SIP fax, IP address fax and WebDAV settings are all
            // copied regardless of SendMode, so the values for unused modes carry over too.
            ftpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            ftpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            ftpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            ftpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            ftpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            ftpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            ftpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            ftpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            // SMBサーバー管理
            CSmbMode smbMode = addressInfo.SmbMode;
            smbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            smbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            smbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            smbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            // BOXモード管理
            CBoxMode boxMode = addressInfo.BoxMode;
            boxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            boxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            // ファクスモード
            addressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            // iFAX
            addressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            // SipFax
            addressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            // IPアドレスFAX
            CIPAddressFaxMode ipAddressFaxMode = addressInfo.IPAddressFaxMode;
            ipAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            ipAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            // WebDAV送信
            CWebDavMode webDavMode = addressInfo.WebDavMode;
            webDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            webDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            webDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            webDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            webDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            webDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            webDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            addressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            addressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            // The S/MIME certificate fields are copied member by member into the SmimeSetting that
            // dest already holds.
            addressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            addressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            addressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            addressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            // SmimeData is assigned as a single value rather than copied member by member.
            addressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // FAXモード管理
            CFaxConfiguration faxConfiguration = dest.FaxConfiguration;

            // From NetworkFaxMode on, only the fields named here are carried over. Other members
            // of the V716 fax configuration keep whatever dest already held.
            faxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            // FAX共通管理
            CFaxCommonMode faxCommonMode = faxConfiguration.FaxCommonMode;

            faxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            // 送受信回線
            CCommLine commline = faxCommonMode.CommLine;

            commline.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            commline.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            faxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            faxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            faxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            // 内外線選択
            CInOutSide inOutSide = faxCommonMode.InOutSide;

            inOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            inOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            faxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            faxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            // 送信機能の使用
            CFaxSendMode faxSendMode = faxConfiguration.FaxSendMode;

            faxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            faxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            faxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            faxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            faxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            // 送信予約機能
            CTimer timer = faxSendMode.Timer;

            timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            // タイマーアクセス値
            CTimeAccessValue timeAccessValue = timer.TimeAccessValue;

            timeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            timeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            faxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            faxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            // 設定情報管理(iFax)
            CCapability capability = faxConfiguration.IfaxMode.Capability;

            // The iFax capability is copied in groups of resolution, paper width and compression.
            capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            // 解像度Capability
            CResolutionCapability resolutionCapability = capability.ResolutionCapability;

            // V65 stores resolution support as strings, while V716 uses booleans.
            resolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            // Each resolution string goes through ChengeBoolean, so a string that is neither empty
            // nor a Boolean literal throws and stops the whole conversion.
            resolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            resolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            resolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            resolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            // 原稿サイズCapability
            CPaperCapability paperCapability = capability.PaperCapability;

            // The paper width flags are assigned without conversion.
            paperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            paperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            paperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            // 圧縮方式Capability
            CCompression compression = capability.Compression;

            compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // プラグインデータ
            dest.EditFlag = V65toV716.Common.CCommon.GetEditFlag(source.EditFlag);

            // Returns the same object that dest now references, so callers can use either one.
            return dest;
        }

        /// <summary>
        /// 文字列をBoolean型へ変換
        /// </summary>
        /// <param name="strParam">変換元文字列</param>
        /// <returns>変換結果</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string counts as false, which avoids the FormatException that
            // Convert.ToBoolean raises for it.
            if (strParam == "")
            {
                return false;
            }
            // Accepts "True" or "False" in any letter case, with surrounding white space, and
            // throws FormatException for any other text. A null string gives false.
            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// 入力されたクラスを変換して返却
        /// </summary>
        /// <param name="sourceList">アドレス帳(略式)</param>
        /// <returns>V716アドレス帳(略式)</returns>
        public static CAbbrCollection Convert(V65Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this applies no send-mode filter, so the output has one
            // entry for each source entry, in the same order.
            CAbbrCollection destList = new CAbbrCollection();

            // リストに格納
            foreach (V65Address.CAbbr source in sourceList)
            {

                // Each entry goes through the reflection-based single-item Convert, not
                // ConvertItem.
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// 入力されたクラスを変換して返却
        /// </summary>
        /// <param name="source">アドレス帳(略式)</param>
        /// <returns>V716アドレス帳(略式)</returns>
        public static V716Address.CAbbr Convert(V65Address.CAbbr source)
        {
            // A fresh object is used for each call, so nothing carries over between entries.
            V716Address.CAbbr dest = new V716Address.CAbbr();

            // デフォルト化
            dest.SetDefault(true);

            // The ref parameter is typed object, so the entry is passed through a separately
            // declared object variable.
            object dest_o = dest;
            // Field values come from SetDefault and are then overwritten by whatever the
            // reflection transfer copies from the source properties. Which members match depends
            // on CTransferByReflection.
            CTransferByReflection.Transfer(source, ref dest_o, CTransferByReflection.CopyMethod.PropToField);

            // EditFlag is set after the transfer, so the value mapped by GetEditFlag wins over
            // anything the transfer wrote. A flag with no case in GetEditFlag becomes the V716
            // enum's zero value.
            dest.EditFlag = V65toV716.Common.CCommon.GetEditFlag(source.EditFlag);

            // The returned object is dest, the one that was defaulted and then passed to the
            // transfer.
            return dest;
        }

    }
}
