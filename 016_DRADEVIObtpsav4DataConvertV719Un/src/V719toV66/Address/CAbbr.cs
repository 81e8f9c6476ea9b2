// Written from the V79toV66 copy of this class in DataConvertV79 (020), read as V7.19.
using DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.Parameter;
using V66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV66.Address
{
    /// <summary>
    /// 短縮コレクションクラス
    /// (V719⇒Unity共通)
    /// </summary>
    public class CAbbr
    {
        #region "CreateCollectionメソッド"
        /// <summary>
        /// 短縮リストの変換
        /// </summary>
        /// <param name="sourceList">変換前短縮リスト</param>
        /// <returns>変換後短縮リスト</returns>
        public static V66.Address.CAbbrCollection CreateCollection(V719.Address.CAbbrCollection sourceList)
        {
            // The result can be shorter than the source, because entries rejected by
            // IsEnableSendMode are dropped rather than added as empty items.
            V66.Address.CAbbrCollection retVal = new V66.Address.CAbbrCollection();
            foreach (V719.Address.CAbbr cAbbr in sourceList)
            {
                // This is reset to null on each pass, so ConvertItem creates a new V66 entry
                // instead of refilling the previous one.
                V66.Address.CAbbr destAbbr = null;
                // 送信モードが不正でない場合のみ変換
                if (IsEnableSendMode(cAbbr))
                {
                    // Only entries whose send mode passes the check are converted and added.
                    retVal.Add(ConvertItem(cAbbr, ref destAbbr));
                }
            }

            // 戻り値返却
            return retVal;
        }
        #endregion

        #region "MoveCollectionメソッド"
        /// <summary>
        /// 短縮リストの変換
        /// </summary>
        /// <param name="sourceList">MFPの情報を格納しているコレクション</param>
        /// <param name="destList">お気に入りオブジェクトリストの情報を格納しているコレクション</param>
        /// <param name="intStartIndex">MSUの設定開始位置</param>
        /// <returns>変換が完了したデータ件数</returns>
        public static int MoveCollection(V719.Address.CAbbrCollection sourceList, ref V66.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Index/データ件数を退避する配列
            int[] intIndeces = null;

            // Index配列の要素数
            int intElementCounts = 0;

            // 転送したデータ件数
            int intMoveCounts = 0;

            // 転送元データ件数と同数以上のお気に入りキー情報が登録されているオブジェクトリストか
            if (intStartIndex <= (destList.Count - 1))
            {
                // 登録が可能なFavoritAttributeのインデックスを配列に格納
                for (int intIndex = intStartIndex; intIndex <= (destList.Count - 1); intIndex++)
                {
                    // Only V66 Appended or Modified entries from intStartIndex onward become
                    // targets. For example, with four entries, intStartIndex 0 and flags Modified,
                    // Registered, Appended, Deleted, the targets are [0, 2].
                    switch (destList[intIndex].EditFlag)
                    {
                        case V66.Common.CEnumDefine.EEditFlag.Appended:
                        case V66.Common.CEnumDefine.EEditFlag.Modified:
                            // The array grows by one per hit and stays null when nothing
                            // qualifies. The intElementCounts check below guards against reading
                            // it in that case.
                            System.Array.Resize(ref intIndeces, intElementCounts + 1);
                            intIndeces[intElementCounts] = intIndex;
                            intElementCounts++;
                            break;
                        default:
                            break;
                    }
                }

                // 登録可能な位置がある場合
                if (intElementCounts > 0)
                {
                    // 短縮件数分ループする
                    foreach (V719.Address.CAbbr cAbbr in sourceList)
                    {
                        // This break sits outside the switch, so it ends the whole loop once every
                        // target is filled. For example, with two targets and three movable source
                        // entries, the third is never read and 2 is returned.
                        if (intMoveCounts >= intElementCounts) break;
                        switch (cAbbr.EditFlag)
                        {
                            // Registered, Modified and Deleted source entries are moved. Entries
                            // with other flags are passed over without using a target.
                            case V719.Common.CEnumDefine.EEditFlag.Registered:
                            case V719.Common.CEnumDefine.EEditFlag.Modified:
                            case V719.Common.CEnumDefine.EEditFlag.Deleted:
                                // 送信モードが不正でない場合のみ変換
                                if (IsEnableSendMode(cAbbr))
                                {
                                    // The n-th moved entry overwrites the n-th free slot. Movable
                                    // source entries beyond the free slots are not written.
                                    V66.Address.CAbbr destAbbr = destList[intIndeces[intMoveCounts]];
                                    // destAbbr is the existing entry, so ConvertItem overwrites
                                    // its fields in place. A source entry that fails the send-mode
                                    // check does not advance intMoveCounts, so it uses up no
                                    // target.
                                    V719toV66.Address.CAbbr.ConvertItem(cAbbr, ref destAbbr);
                                    intMoveCounts++;
                                }
                                break;
                            default:
                                break;
                        }
                    }
                }
            }
            // 戻り値にリストの件数を返却
            return intMoveCounts;
        }
        #endregion

        #region "SIP FAXチェックメソッド"
        /// <summary>
        ///  FAX送信モードかチェック
        /// </summary>
        /// <param name="source">FAX送信モードをチェックする短縮</param>
        /// <returns>true：送信可 / false：送信不可</returns>
        private static bool IsEnableSendMode(V719.Address.CAbbr source)
        {
            // Classifies the entry with WhatIsMySendMode on the V719 object.
            V719.Common.CEnumDefine.SendModeType sendModeType = source.WhatIsMySendMode();

            // 送信モードが不正かチェック
            if ((V719.Common.CEnumDefine.SendModeType.SipFax == sendModeType)
                ||
                (V719.Common.CEnumDefine.SendModeType.NotRegistered == sendModeType || V719.Common.CEnumDefine.SendModeType.NotRegistered == sendModeType))
            {
                // A SipFax or NotRegistered send mode rejects the entry; every other mode is
                // accepted.
                return false;
            }
            return true;
        }
        #endregion

        #region "ConvertItemメソッド"
        /// <summary>
        /// 短縮の変換
        /// </summary>
        /// <param name="source">変換前短縮</param>
        /// <param name="dest">変換後短縮</param>
        /// <returns>変換後短縮</returns>
        public static V66.Address.CAbbr ConvertItem(V719.Address.CAbbr source, ref V66.Address.CAbbr dest)
        {
            // 引数が空の場合、インスタンス化しておく
            if (dest == null)
            {
                // Because dest is passed by ref, a newly created entry is also visible to the
                // caller.
                dest = new V66.Address.CAbbr();
            }

            // 引数を別名定義
            V66.Address.CAbbr cDest = dest;

            #region メンバの転送
            // From here on, nested objects are taken from cDest and filled in place, so dest must
            // already contain them. ConvertItem itself applies no send-mode check; that filtering
            // is done by its callers.
            cDest.AbbrNo = source.AbbrNo;

            cDest.Name = source.Name;

            cDest.SearchKey = source.SearchKey;

            cDest.IsWellUse = source.IsWellUse;

            cDest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence
            cDest.ReferLicence = new CReferLicence();
            // ReferLicence is always replaced with a new object. Only the level is taken from the
            // source; UseReferLicence "Level" and ReferGroupNo "0" are fixed for every entry.
            cDest.ReferLicence.UseReferLicence = "Level";
            cDest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            cDest.ReferLicence.ReferGroupNo = "0";

            // SendConfiguration
            V66.Address.Parameter.CSendConfiguration cSendConfiguration = cDest.SendConfiguration;

            // Send group, notification settings and mail subject and body numbers are carried
            // across one to one.
            cSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            // NotificationMode
            V66.Address.Parameter.CNotificationMode cNotificationMode = cSendConfiguration.NotificationMode;

            cNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;

            cNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            // EmailInfo
            V66.Address.Parameter.CEmailInfo cEmailInfo = cSendConfiguration.EmailInfo;

            cEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;

            cEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            cSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // AddressInfo
            V66.Address.Parameter.CAddressInfo cAddressInfo = cSendConfiguration.AddressInfo;

            // The send mode is copied as is, along with every mode's address block below,
            // whichever mode is active.
            cAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            cAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // FtpServerMode
            V66.Address.Parameter.CFtpServerMode cFtpServerMode = cAddressInfo.FtpServerMode;

            cFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;

            cFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;

            cFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;

            cFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;

            cFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;

            cFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;

            cFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;

            cFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            // SmbMode
            V66.Address.Parameter.CSmbMode cSmbMode = cAddressInfo.SmbMode;

            cSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;

            cSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;

            cSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;

            cSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            // BoxMode
            V66.Address.Parameter.CBoxMode cBoxMode = cAddressInfo.BoxMode;

            cBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;

            cBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            cAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            cAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            // The SIP fax number is copied like the other fields, even though the collection
            // methods leave out SipFax-mode entries.
            cAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            // IPAddressFaxMode
            V66.Address.Parameter.CIPAddressFaxMode cIPAddressFaxMode = cAddressInfo.IPAddressFaxMode;

            cIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;

            cIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            // WebDavMode
            V66.Address.Parameter.CWebDavMode cWebDavMode = cAddressInfo.WebDavMode;

            cWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;

            cWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;

            cWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;

            cWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            
            cWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;

            cWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;

            cWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // These are the abbreviation numbers nested inside the address info, separate from the
            // top-level AbbrNo copied above.
            cAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;

            cAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            // SmimeSetting
            cAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;

            cAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;

            cAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;

            cAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            // The S/MIME setting fields and SmimeData are carried across unchanged.
            cAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            // FaxConfiguartion
            V66.Address.Parameter.CFaxConfiguration cFaxConfiguartion = cDest.FaxConfiguration;

            // NetworkFaxMode
            cFaxConfiguartion.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            // FaxCommonMode
            V66.Address.Parameter.CFaxCommonMode cFaxCommonMode = cFaxConfiguartion.FaxCommonMode;

            // Fax line, overseas, ECM, V.34, side and original-count settings are copied one to
            // one.
            cFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            V66.Address.Parameter.CCommLine cCommLine = cFaxCommonMode.CommLine;

            cCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;

            cCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            cFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;

            cFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;

            cFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            V66.Address.Parameter.CInOutSide cInOutSide = cFaxCommonMode.InOutSide;

            cInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;

            cInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            cFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;

            cFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            // FaxSendMode
            V66.Address.Parameter.CFaxSendMode cFaxSendMode = cFaxConfiguartion.FaxSendMode;

            cFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;

            cFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;

            cFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;

            cFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;

            cFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            V66.Address.Parameter.CTimer cTimer = cFaxSendMode.Timer;

            // The timer's enable flag and its hour and minute are copied unchanged.
            cTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            V66.Address.Parameter.CTimeAccessValue cTimeAccessValue = cTimer.TimeAccessValue;

            cTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;

            cTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            cFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;

            cFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            // IfaxMode
            V66.Address.Parameter.CCapability Capability = cFaxConfiguartion.IfaxMode.Capability;

            // capibilityのみ対応
            Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            V66.Address.Parameter.CResolutionCapability ResolutionCapability =Capability.ResolutionCapability;

            // The V719 resolution values are strings, while the V66 fields are booleans, so each
            // one passes through ChengeBoolean. For example, "" becomes false.
            ResolutionCapability.IsResol200_100 =ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);

            ResolutionCapability.IsResol200_200 =ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);

            ResolutionCapability.IsResol300_300 =ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);

            ResolutionCapability.IsResol400_400 =ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);

            ResolutionCapability.IsResol600_600 =ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);


            V66.Address.Parameter.CPaperCapability PaperCapability = Capability.PaperCapability;

            // The paper width flags are already booleans on both sides, so they are copied
            // directly.
            PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;

            PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;

            PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            
            V66.Address.Parameter.CCompression Compression =Capability.Compression;

            // The compression flags (MH, MR, MMR, JBIG) are booleans on both sides and are copied
            // directly.
            Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;

            Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;

            Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;

            Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            #endregion メンバの転送

            // 編集フラグ
            cDest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            
            // The entry returned is the same object as dest, with its edit flag set through
            // CCommon.GetEditFlag.
            return dest;
        }
        #endregion

        #region "ConvertItemメソッド(ローカル)
        /// <summary>
        /// 値が無い場合のエラーを回避のため
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            // An empty string gives false. Otherwise System.Convert.ToBoolean accepts "True" or
            // "False" in any case, with surrounding whitespace allowed, and returns false for
            // null. Any other text, such as "1", throws FormatException.
            if ( strParam == "" )
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }
        #endregion

        #region "Convertメソッド"
        /// <summary>
        /// 短縮リストの変換
        /// </summary>
        /// <param name="sourceList">変換前短縮リスト</param>
        /// <returns>変換後短縮リスト</returns>
        public static V66.Address.CAbbrCollection Convert(V719.Address.CAbbrCollection sourceList)
        {
            // 戻り値宣言
            V66.Address.CAbbrCollection retVal = new V66.Address.CAbbrCollection();

            foreach (V719.Address.CAbbr cAbbr in sourceList)
            {
                // Unlike CreateCollection, this applies no send-mode check, so every source entry
                // produces one output entry.
                retVal.Add(Convert(cAbbr));
            }
            return retVal;
        }
        #endregion

        #region "Convertメソッド"
        /// <summary>
        /// 短縮の変換
        /// </summary>
        /// <param name="source">変換前短縮</param>
        /// <returns>変換後短縮</returns>
        public static V66.Address.CAbbr Convert(V719.Address.CAbbr source)
        {
            // 戻り値宣言
            V66.Address.CAbbr retVal = new V66.Address.CAbbr();
            // This runs before the transfer, so any value the transfer writes takes precedence
            // over the default.
            retVal.SetDefault(true);

            // ディープコピー
            object cDest = retVal;
            // The transfer takes its target as a ref object parameter, so the instance is passed
            // through a local typed object.
            CTransferByReflection.Transfer(source, ref cDest, CTransferByReflection.CopyMethod.FieldToProp);

            // This is set after the transfer, so the mapped flag replaces whatever the transfer
            // left in EditFlag.
            retVal.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // This returns retVal, the instance created above.
            return retVal;
        }
        #endregion
    }
}
