// Written from the V711toV60 copy of this class in DataConvertV711 (014), read as V7.7.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common;
using DataObjectV77Address = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;
using DataObjectV60Address = DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV60.Address
{
    /// <summary>
    /// 短縮情報
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 短縮情報データ　コレクション変換
        /// </summary>
        /// <param name="sourceList">変換元データ</param>
        /// <returns>変換結果</returns>
        public static DataObjectV60Address.CAbbrCollection CreateCollection(DataObjectV77Address.CAbbrCollection sourceList)
        {
            // Builds a new collection on every call. Entries rejected by IsEnableSendMode are
            // dropped, so the result can be shorter than sourceList and its positions need not
            // match the source.
            DataObjectV60Address.CAbbrCollection retList = new DataObjectV60Address.CAbbrCollection();

            // A null sourceList makes the foreach throw NullReferenceException. An empty one gives
            // an empty collection.
            foreach (DataObjectV77Address.CAbbr source in sourceList)
            {
                // Reset to null on each pass so that ConvertItem allocates a new V60 entry instead
                // of overwriting the one added on the previous pass.
                DataObjectV60Address.CAbbr unit = null;
                if (IsEnableSendMode(source))
                {
                    retList.Add(ConvertItem(source, ref unit));
                }
            }

            return retList;
        }

        /// <summary>
        /// 短縮情報データ　Dest差分適用 ⇒ コレクションのバルクから利用
        /// </summary>
        /// <param name="sourceList">変換元データ</param>
        /// <param name="destList">変換対象／結果</param>
        /// <param name="intStartIndex">差分検出開始位置</param>
        /// <returns>被適用行末尾コピー行数</returns>
        public static int MoveCollection(DataObjectV77Address.CAbbrCollection sourceList, ref DataObjectV60Address.CAbbrCollection destList, int intStartIndex)
        {
            // Holds the destList indexes of rows flagged Appended or Modified, from intStartIndex
            // onward. Array.Resize grows it one element at a time and creates the array on the
            // first call, when it is still null.
            int[] intDiffPositon = null;
            int intDiffNum = 0;
            // Counts the destination slots filled so far. It is both the next slot to use and the
            // return value.
            int intAddIndex = 0;

            // Nothing is applied when the start index is past the last row; a start index
            // equal to Count - 1 still checks the single remaining row.
            if (intStartIndex <= destList.Count - 1)
            {
                // Only rows from intStartIndex onward are scanned, so earlier rows are never
                // overwritten. Registered and Deleted rows are not treated as slots.
                for (int index = intStartIndex; index < destList.Count; index++)
                {
                    switch (destList[index].EditFlag)
                    {
                        case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified:
                            Array.Resize(ref intDiffPositon, intDiffNum + 1);
                            intDiffPositon[intDiffNum] = index;
                            intDiffNum++;
                            break;
                    }
                }

                // With no Appended or Modified destination row there is nowhere to write, so
                // sourceList is never read and 0 is returned.
                if (intDiffNum > 0)
                {
                    // Source entries and slots are paired by order alone: the n-th qualifying
                    // source entry overwrites the n-th slot. Example: destList has 5 rows,
                    // intStartIndex is 2, and rows 2 to 4 are Registered, Appended and Modified,
                    // so the slots are [3, 4]. Source entries are Modified with Box send mode,
                    // then Appended, Deleted and Modified. The first is skipped, Appended writes
                    // row 3, Deleted writes row 4, and the loop breaks before the last entry. The
                    // method returns 2.
                    foreach (DataObjectV77Address.CAbbr source in sourceList)
                    {
                        // Stops once every slot is used. Any later source changes are not applied.
                        if (intAddIndex >= intDiffNum)
                            break;
                        // Registered source entries never take a slot.
                        switch (source.EditFlag)
                        {
                            case DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Modified:
                            // DELETE rows also consume a slot, so a deleted source entry still
                            // needs an ADD or UPDATE slot in the destination.
                            case DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Deleted:

                                // A source entry rejected by its send mode uses no slot, so the
                                // next accepted entry gets that same slot.
                                if (IsEnableSendMode(source))
                                {
                                    // ConvertItem writes into this existing row in place, so
                                    // destList already holds the result with no further
                                    // assignment. Fields that ConvertItem does not set keep the
                                    // row's earlier values.
                                    DataObjectV60Address.CAbbr unit = destList[intDiffPositon[intAddIndex]];
                                    ConvertItem(source, ref unit);
                                    intAddIndex++;
                                }
                                break;
                        }
                    }
                }
            }

            // Returns the number of destination rows overwritten, from 0 up to the slot count.
            // Leftover slots and unapplied source entries are not reported.
            return intAddIndex;
        }


        /// <summary>
        /// 送信モードチェック
        /// </summary>
        /// <param name="source">処理対象項目</param>
        /// <returns>true:変換対象</returns>
        private static bool IsEnableSendMode(DataObjectV77Address.CAbbr source)
        {
            // The send mode is worked out by the entry's own WhatIsMySendMode, not read from a
            // stored field.
            var nowDefaultSendMode = source.WhatIsMySendMode();

            // NotRegistered and Box entries are excluded from conversion. Any other send mode
            // returns true.
            if (nowDefaultSendMode == DataObjectV77.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                nowDefaultSendMode == DataObjectV77.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                nowDefaultSendMode == DataObjectV77.Device.Common.CEnumDefine.SendModeType.Box) { return false; }

            return true;
        }

        /// <summary>
        /// 短縮情報データ
        /// </summary>
        /// <param name="source">変換対象項目</param>
        /// <param name="dest">null:新規 ⇒ 変換後項目  notnull:追加変換対象項目 ⇒ 変換結果合成項目</param>
        /// <returns>変換後項目/指示項目</returns>
        public static DataObjectV60Address.CAbbr ConvertItem(DataObjectV77Address.CAbbr source, ref DataObjectV60Address.CAbbr dest)
        {
            // With a null dest, a new V60 entry is allocated and passed back through the ref.
            // Otherwise the given object is updated in place.
            if (dest == null) { dest = new DataObjectV60Address.CAbbr(); }

            DataObjectV60Address.CAbbr retItem = dest;

            // Top-level fields are copied one to one, with no checks.
            retItem.AbbrNo = source.AbbrNo;
            retItem.Name = source.Name;
            retItem.SearchKey = source.SearchKey;
            retItem.IsWellUse = source.IsWellUse;
            retItem.EnableCommunicationSetting = source.EnableCommunicationSetting;

            //宛先利用機能制限
            retItem.ReferLicence = new DataObjectV60Address.Parameter.CReferLicence();
            // ReferLicence is replaced with a new object on each call, so any earlier licence data
            // in dest is lost. Only ReferPossibleLevel comes from the source; the mode is fixed to
            // Level.
            retItem.ReferLicence.UseReferLicence = "Level";
            retItem.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            retItem.ReferLicence.ReferGroupNo = "0";                            //利用なし固定

            //送信設定
            DataObjectV60Address.Parameter.CSendConfiguration dstSendConfig = retItem.SendConfiguration;

            //グループへの登録
            dstSendConfig.SendGroup = source.SendConfiguration.SendGroup;

            //送信先通知設定
            DataObjectV60Address.Parameter.CNotificationMode dstNotification = dstSendConfig.NotificationMode;

            //通知機能の有効/無効
            dstNotification.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;

            //通知相手先
            //Eメールのみ（変更なし）
            dstNotification.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            //Eメール情報
            DataObjectV60Address.Parameter.CEmailInfo dstEmailInfo = dstSendConfig.EmailInfo;

            //Eメール件名番号
            dstEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            //Eメール本文番号
            dstEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            //送信先の電話番号・アドレス帳番号の選び方の種別
            dstSendConfig.TargetAddressType = source.SendConfiguration.TargetAddressType;
            //宛先情報
            DataObjectV60Address.Parameter.CAddressInfo toAddressInfo = dstSendConfig.AddressInfo;

            //送信モード(共通部分)
            toAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            //Eメールモード
            toAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            //ＦＴＰモード
            DataObjectV60Address.Parameter.CFtpServerMode dstFtpServerMode = toAddressInfo.FtpServerMode;
            // Unlike ReferLicence, the nested send-configuration objects are taken from dest and
            // filled field by field. They are used without a null check, and any field not copied
            // keeps its value. Every mode's settings are copied, whichever SendMode is active. FTP
            // credentials, including the password, are copied unchanged.
            dstFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            dstFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            dstFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            dstFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            dstFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            dstFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            dstFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            dstFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            //ＳＭＢモード
            DataObjectV60Address.Parameter.CSmbMode dstSmbMode = toAddressInfo.SmbMode;
            // SMB host, user, password and folder are copied as they are, with no check against
            // the send mode.
            dstSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            dstSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            dstSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            dstSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            //ＢＯＸモード
            DataObjectV60Address.Parameter.CBoxMode dstBoxMode = toAddressInfo.BoxMode;
            // Box name and ID are copied even though CreateCollection and MoveCollection skip
            // entries whose send mode is Box.
            dstBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            dstBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            //ＦＡＸモード
            //ＦＡＸ相手先（変更なし）
            toAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            //ＩＦＡＸモード
            //Ｉｆａｘ相手先
            toAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            //ＳＩＰファックスモード
            // インターネットＦＡＸ相手先（変更なし）
            toAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            //ＩＰアドレスＦＡＸモード
            DataObjectV60Address.Parameter.CIPAddressFaxMode dstIPFaxMode = toAddressInfo.IPAddressFaxMode;
            // The IP address fax host and port are copied without checking their format or range.
            dstIPFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            dstIPFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            //ＷｅｂＤＡＶモード
            DataObjectV60Address.Parameter.CWebDavMode dstWebDavMode = toAddressInfo.WebDavMode;
            // Each WebDAV field is copied separately, and IsSsl and PortNo are not checked against
            // each other.
            dstWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            dstWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            dstWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            dstWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            dstWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            dstWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;

            dstWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            //宛先短縮番号
            toAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            //グループ短縮番号
            toAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            //SMIME設定情報
            toAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            // CertSize is copied from the source rather than recomputed from CertData, so the two
            // stay as consistent as the source had them.
            toAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            toAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            toAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            toAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            //FaxConfiguration
            DataObjectV60Address.Parameter.CFaxConfiguration dstFaxConfiguration = retItem.FaxConfiguration;

            //NetworkFaxMode
            dstFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            //FaxCommonMode
            DataObjectV60Address.Parameter.CFaxCommonMode dstFaxCommonMode = dstFaxConfiguration.FaxCommonMode;
            // The fax configuration follows the same pattern: nested objects come from dest and
            // leaf values from the source.
            dstFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            //通信回線
            DataObjectV60Address.Parameter.CCommLine dstCommLine = dstFaxCommonMode.CommLine;
            dstCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            dstCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            dstFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            dstFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            dstFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            //InOutSide
            DataObjectV60Address.Parameter.CInOutSide dstInOutSide = dstFaxCommonMode.InOutSide;
            dstInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            dstInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            dstFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            dstFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            //FaxSendMode
            DataObjectV60Address.Parameter.CFaxSendMode dstFaxSendMode = dstFaxConfiguration.FaxSendMode;
            dstFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            dstFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            dstFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            dstFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            dstFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            //Timer
            DataObjectV60Address.Parameter.CTimer dstTimer = dstFaxSendMode.Timer;
            // The timer flag and its hour and minute are copied without range checks.
            dstTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            //TimeAccessValue
            DataObjectV60Address.Parameter.CTimeAccessValue dstTimeAccessValue = dstTimer.TimeAccessValue;
            dstTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            dstTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            dstFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            dstFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            //Capability
            DataObjectV60Address.Parameter.CCapability dstCapability = dstFaxConfiguration.IfaxMode.Capability;
            dstCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            //ResolutionCapability
            DataObjectV60Address.Parameter.CResolutionCapability dstResolutionCapability = dstCapability.ResolutionCapability;
            // The resolution flags are strings in V77 and bools in V60. ChengeBoolean maps an
            // empty string to false and parses anything else, so any other text stops the whole
            // conversion with an exception.
            dstResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            dstResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            dstResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            dstResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            dstResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            //PaperCapability
            DataObjectV60Address.Parameter.CPaperCapability dstPaperCapability = dstCapability.PaperCapability;
            // The paper width flags are already bools on both sides, so they are copied directly.
            dstPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            dstPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            dstPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            //Compression
            DataObjectV60Address.Parameter.CCompression dstCompression = dstCapability.Compression;
            // The compression flags are copied directly from the source.
            dstCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            dstCompression.IsMr =source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            dstCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            dstCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // Set on both new and reused targets, so a reused destination row loses its own
            // Appended or Modified flag and takes the source's flag. This can turn the row into
            // Deleted.
            retItem.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // Returns dest, which is the same object as retItem, so the return value and the ref
            // parameter refer to one entry.
            return dest;
        }


        /// <summary>
        /// Bool値を変換
        /// </summary>
        /// <param name="strParam">Bool文字列</param>
        /// <returns>Bool値</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // Convert.ToBoolean throws on an empty string, so that case is handled here first. A
            // null string skips this branch, and Convert.ToBoolean returns false for null.
            if (strParam == "")
            {
                return false;
            }
            else
            {
                // Accepts True or False in any letter case, with surrounding white space. Any
                // other text throws a FormatException, which is not caught here.
                return System.Convert.ToBoolean(strParam);
            }
        }

        /// <summary>
        /// 短縮情報データ　コレクション変換
        /// </summary>
        /// <param name="sourceList">変換元データ</param>
        /// <returns>変換結果</returns>
        /// <remarks>
        /// ～V32  CommonToV62.Device.Address.CAbbr.Convert
        /// </remarks>
        public static DataObjectV60Address.CAbbrCollection Convert(DataObjectV77Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, every source entry is converted, NotRegistered and Box
            // entries included, through the reflection-based overload. The output has one entry
            // for each source entry, in the same order.
            DataObjectV60Address.CAbbrCollection retList = new DataObjectV60Address.CAbbrCollection();

            foreach (DataObjectV77Address.CAbbr source in sourceList)
            {
                retList.Add(Convert(source));
            }

            return retList;
        }

        /// <summary>
        /// 短縮情報データ
        /// </summary>
        /// <param name="source">変換対象項目</param>
        /// <returns>変換結果項目</returns> 
        /// <remarks>
        /// ～V32  CommonToV62.Device.Address.CAbbr.Convert
        /// </remarks> 
        public static DataObjectV60Address.CAbbr Convert(DataObjectV77Address.CAbbr source)
        {
            DataObjectV60Address.CAbbr retItem = new DataObjectV60Address.CAbbr();
            // SetDefault runs before the transfer, so the values the transfer writes replace these
            // defaults and every other property keeps them.
            retItem.SetDefault(true);
            // Transfer takes its target as a ref object, so the entry is passed through this
            // variable. retItem, not transferTarget, is what gets returned.
            object transferTarget = retItem;
            // Source fields are matched to target properties by reflection, with the FieldToProp
            // copy method, instead of the field-by-field mapping in ConvertItem.
            CTransferByReflection.Transfer(source, ref transferTarget, CTransferByReflection.CopyMethod.FieldToProp);
            // EditFlag is set after the transfer, so the mapped flag overrides anything the
            // transfer wrote to it.
            retItem.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return retItem;
        }
    }
}
