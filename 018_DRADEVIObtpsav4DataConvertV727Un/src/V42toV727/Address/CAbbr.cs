/*
 * Converts V42 abbreviated-address entries into V727 ones by two routes. CreateCollection and
 * MoveCollection go through ConvertItem, which copies field by field into a V727 entry and skips
 * entries that IsEnableSendMode rejects. CreateCollection adds new entries, while MoveCollection
 * overwrites existing V727 entries that are flagged Registered. The Convert overloads instead
 * start from a defaulted V727 entry, copy by reflection and apply no send-mode filter. Each route
 * maps the edit flag through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV727;
using DRADEVIO.bt.psa.v4.DataObjectV42;
using DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V42toV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V42toV727.Address
{
    /// <summary>
    /// 短縮宛先クラス
    /// </summary>
    public class CAbbr 
    {

            #region public（static）メソッド

            /// <summary>
            /// 短縮宛先コレクション作成処理
            /// </summary>
            public static DataObjectV727.Device.Address.CAbbrCollection CreateCollection(DataObjectV42.Device.Address.CAbbrCollection sourceList)
            {
                // An empty source gives an empty collection, and entries rejected by
                // IsEnableSendMode are dropped, so the result can be shorter than the source.
                DataObjectV727.Device.Address.CAbbrCollection ret = new DataObjectV727.Device.Address.CAbbrCollection();

                foreach (DataObjectV42.Device.Address.CAbbr source in sourceList)
                {
                    // Reset to null on each pass so ConvertItem allocates a fresh entry; keeping
                    // the previous one would make ConvertItem overwrite it and add the same object
                    // again.
                    DataObjectV727.Device.Address.CAbbr dest = null;
                    //送信モードのチェック
                    if (IsEnableSendMode(source))
                    {
                        // ConvertItem returns the same object it stores in dest, so the new entry
                        // is added straight from the return value.
                        ret.Add(ConvertItem(source, ref dest));
                    }
                }

                return ret;
            }

            /// <summary>
            /// 短縮宛先コレクション作成処理
            /// </summary>
            public static int MoveCollection(DataObjectV42.Device.Address.CAbbrCollection sourceList, ref DataObjectV727.Device.Address.CAbbrCollection destList, int intStartIndex)
            {
                // Starts null; Array.Resize on a null array reference creates a new array, so the
                // first hit needs no prior allocation.
                int[] MargeIndex = null;
                int intCount = 0;
                // Counts the slots actually filled from the source and is the return value.
                int intCheckCount = 0;

                // Same object as the caller's collection: its entries change in place and the
                // collection itself is never replaced, so the ref on destList leaves the caller's
                // variable unchanged.
                DataObjectV727.Device.Address.CAbbrCollection destAbbr = destList;
                // Only entries from intStartIndex to the end are scanned. A start index beyond
                // the last entry does nothing and returns 0.
                if (intStartIndex <= destAbbr.Count - 1)
                {
                    //転送元の存在チェック
                    for (int intCnt = intStartIndex; intCnt <= destAbbr.Count - 1; intCnt++)
                    {
                        // Only entries flagged Registered are collected as target slots; entries
                        // with any other flag are left untouched.
                        switch (destAbbr[intCnt].EditFlag)
                        {
                            //不許可の場合
                            case DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Registered:
                            //該当なしの場合
                                // Resizes by one per hit to keep the array exactly as long as the
                                // count. For example, free slots at 5 and 9 give MargeIndex = {5,
                                // 9} and intCount = 2.
                                Array.Resize<int>(ref MargeIndex, intCount + 1);
                                //配列数をチェックしてからインデックを保持
                                MargeIndex[intCount] = intCnt;
                                intCount++;
                                break;
                        }
                    }
                    //転送データが存在する場合
                    if (intCount > 0)
                    {
                        // Source entries are consumed in order, and each eligible one fills the
                        // next collected slot.
                        foreach (DataObjectV42.Device.Address.CAbbr sourceItem in sourceList)
                        {
                            //移動先のコレクションが無くなったらループを抜ける
                            if (intCheckCount >= intCount)
                            {
                                break;
                            }
                            // A source entry with any other edit flag, or with a send mode that is
                            // rejected, is skipped without using a slot.
                            switch (sourceItem.EditFlag)
                            {
                                //許可
                                case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered:
                                //新規
                                case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended:
                                //該当
                                case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    //送信モードのチェック
                                    if (IsEnableSendMode(sourceItem))
                                    {
                                        //転送先のコレクション
                                        DataObjectV727.Device.Address.CAbbr destItem = destAbbr[MargeIndex[intCheckCount]];
                                        // destItem is an existing entry, so ConvertItem overwrites
                                        // its fields instead of allocating, and the change shows
                                        // in the collection even though only the local is passed
                                        // by ref. With slots {5, 9} and eligible source entries A,
                                        // B and C, A goes to slot 5, B to slot 9, and the loop
                                        // stops before C, returning 2.
                                        ConvertItem(sourceItem, ref destItem);
                                        intCheckCount++;
                                    }
                                    break;
                            }
                        }
                    }
                }
                // Returns 0 when the start index is past the last entry, when no Registered slot
                // is found, or when no source entry qualifies.
                return intCheckCount;
            }



        /// <summary>
        /// 送信モードのチェック処理
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        private static bool IsEnableSendMode(DataObjectV42.Device.Address.CAbbr source)
            {
                //送信モードの確認を行う
                DataObjectV42.Device.Common.CEnumDefine.SendModeType Mode = source.WhatIsMySendMode();
                // Only a NotRegistered send mode rejects an entry; every other mode returns true.
                if (Mode == DataObjectV42.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                    Mode == DataObjectV42.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                    Mode == DataObjectV42.Device.Common.CEnumDefine.SendModeType.NotRegistered)
                {
                    return false;
                }
                return true;
            }

            /// <summary>
            /// アイテム変換処理
            /// </summary>
            /// <param name="source"></param>
            /// <param name="dest"></param>
            /// <returns></returns>
            public static DataObjectV727.Device.Address.CAbbr ConvertItem(DataObjectV42.Device.Address.CAbbr source, ref DataObjectV727.Device.Address.CAbbr dest)
            {
                // A null dest gets a new entry; a non-null dest is reused and overwritten, which
                // MoveCollection depends on.
                if (dest == null)
                {
                    dest = new DataObjectV727.Device.Address.CAbbr();
                }

                dest.AbbrNo = source.AbbrNo;
                dest.Name = source.Name;
                dest.SearchKey = source.SearchKey;
                dest.IsWellUse = source.IsWellUse;
                dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

                DataObjectV727.Device.Address.CAbbr newdata = dest;
                // ReferLicence is always replaced with a new object whose use mode is fixed to
                // "Level" and whose group number is fixed to "0"; only the permitted level comes
                // from the source.
                newdata.ReferLicence = new DataObjectV727.Device.Address.Parameter.CReferLicence();
                newdata.ReferLicence.UseReferLicence = "Level";
                newdata.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
                newdata.ReferLicence.ReferGroupNo = "0";

                // From here on, the nested parameter objects are read from dest and filled in
                // place rather than created. Each one must already be non-null on dest, as must
                // the matching object on source, or the access throws NullReferenceException.
                DataObjectV727.Device.Address.Parameter.CSendConfiguration SendConfiguration = newdata.SendConfiguration;
                SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

                DataObjectV727.Device.Address.Parameter.CNotificationMode NotificationMode = SendConfiguration.NotificationMode;
                NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

                DataObjectV727.Device.Address.Parameter.CEmailInfo EmailInfo = SendConfiguration.EmailInfo;
                EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;


                SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

                DataObjectV727.Device.Address.Parameter.CAddressInfo AddressInfo = SendConfiguration.AddressInfo;
                AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

                AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

                // FTPサーバ情報
                DataObjectV727.Device.Address.Parameter.CFtpServerMode FtpServerMode = AddressInfo.FtpServerMode;
                FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

                // SMBサーバ情報
                DataObjectV727.Device.Address.Parameter.CSmbMode SmbMode = AddressInfo.SmbMode;
                SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

                // BOXサーバ情報
                DataObjectV727.Device.Address.Parameter.CBoxMode BoxMode = AddressInfo.BoxMode;
                BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

                // Faxサーバ情報
                AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

                AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

                // SipFaxサーバ情報
                AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

                // IPFaxサーバ情報
                DataObjectV727.Device.Address.Parameter.CIPAddressFaxMode IPAddressFaxMode = AddressInfo.IPAddressFaxMode;
                IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

                // Webdavサーバ情報
                DataObjectV727.Device.Address.Parameter.CWebDavMode CWebDavMode = AddressInfo.WebDavMode;
                CWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                CWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                CWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                CWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                CWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                CWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                CWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

                // 詳細設定

                // 短縮/グループ番号
                AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

                AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

                AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

                // Faxの設定
                DataObjectV727.Device.Address.Parameter.CFaxConfiguration FaxConfiguration = dest.FaxConfiguration;
                FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

                DataObjectV727.Device.Address.Parameter.CFaxCommonMode FaxCommonMode = FaxConfiguration.FaxCommonMode;
                FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

                DataObjectV727.Device.Address.Parameter.CCommLine CommLine = FaxCommonMode.CommLine;
                CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

                FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

                DataObjectV727.Device.Address.Parameter.CInOutSide InOutSide = FaxCommonMode.InOutSide;
                InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

                FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
                FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

                DataObjectV727.Device.Address.Parameter.CFaxSendMode FaxSendMode = FaxConfiguration.FaxSendMode;
                FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
                FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

                DataObjectV727.Device.Address.Parameter.CTimer Timer = FaxSendMode.Timer;
                Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

                DataObjectV727.Device.Address.Parameter.CTimeAccessValue TimeAccessValue = Timer.TimeAccessValue;
                TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

                FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

                DataObjectV727.Device.Address.Parameter.CCapability Capability = FaxConfiguration.IfaxMode.Capability;
                Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

                DataObjectV727.Device.Address.Parameter.CResolutionCapability ResolutionCapability = Capability.ResolutionCapability;
                // The source holds these resolution flags as strings, and ChengeBoolean turns each
                // one into a boolean, treating an empty string as false.
                ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

                DataObjectV727.Device.Address.Parameter.CPaperCapability PaperCapability = Capability.PaperCapability;
                PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

                DataObjectV727.Device.Address.Parameter.CCompression Compression = Capability.Compression;
                Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

                // 編集モード情報設定
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

                return dest;
            }

        /// <summary>
        /// True or False変換学処理
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        private static Boolean ChengeBoolean(string strParam)
        {
            // An empty string returns false without parsing. Anything else goes to
            // Convert.ToBoolean, which returns false for null, accepts "True" or "false" in any
            // letter case, and throws FormatException for text such as "1".
            if (strParam == "")
            {
                return false;
            }
            else
            {
                return System.Convert.ToBoolean(strParam);
            }
        }

        /// <summary>
        /// コレクション変換処理
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DataObjectV727.Device.Address.CAbbrCollection Convert(DataObjectV42.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, no send-mode filter is applied here, so each source entry
            // yields exactly one result, in the same order.
            DataObjectV727.Device.Address.CAbbrCollection ret = new DataObjectV727.Device.Address.CAbbrCollection();

            foreach (DataObjectV42.Device.Address.CAbbr source in sourceList)
            {
                ret.Add(Convert(source));
            }

            return ret;
        }

        /// <summary>
        /// 短縮アドレス変換
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV727.Device.Address.CAbbr Convert(DataObjectV42.Device.Address.CAbbr source)
        {
            DataObjectV727.Device.Address.CAbbr dest = new DataObjectV727.Device.Address.CAbbr();
            // Defaults are set first, so members that the reflection transfer does not reach keep
            // their default values.
            dest.SetDefault(true);

            Object obj = dest;
            // dest is not reassigned from obj afterwards, so the result depends on Transfer
            // filling this same object in place.
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);
            // 編集モード情報設定
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion
    }


}
