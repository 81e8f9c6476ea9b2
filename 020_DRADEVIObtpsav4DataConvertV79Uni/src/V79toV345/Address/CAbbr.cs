/*
 * Converts V79 address book entries into V345 entries. There are three ways in. CreateCollection
 * builds a new list through ConvertItem's field-by-field copy and leaves out entries whose send
 * mode is NotRegistered. Convert copies every entry by reflection onto a defaulted object.
 * MoveCollection writes source entries flagged Registered or Deleted into existing destination
 * slots flagged Appended or Modified, in order, and returns how many it wrote. Every path finishes
 * by mapping the edit flag through Common.CCommon.GetEditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV345.Address
{
    /// <summary>
    ///  アドレス帳情報クラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// アドレス帳情報の変換
        /// </summary>
        /// <param name="sourceList">ConvertSourceのクラスリスト</param>
        /// <returns>ConvertDestのクラスのリスト</returns>
        public static DataObjectV345.Device.Address.CAbbrCollection CreateCollection(DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            // Accepted entries are added in source order, and a skipped entry leaves no gap, so
            // destination positions need not match source positions.
            DataObjectV345.Device.Address.CAbbrCollection destList = new DataObjectV345.Device.Address.CAbbrCollection();

            foreach (DataObjectV79.Device.Address.CAbbr sourceItem in sourceList)
            {
                // Passing null makes ConvertItem allocate a fresh object for each entry instead of
                // filling an existing one.
                DataObjectV345.Device.Address.CAbbr destItem = null;
                // Entries whose send mode is NotRegistered are left out of the result.
                if (IsEnableSendMode(sourceItem))
                {
                    // ConvertItem returns the object it filled, which here is the newly allocated
                    // one.
                    destList.Add(ConvertItem(sourceItem, ref destItem));
                }
            }

            return destList;
        }
        /// <summary>
        /// 登録・更新のみ対象データの変換
        /// </summary>
        /// <param name="sourceList">V79 アドレス帳情報</param>
        /// <param name="destList">V345 アドレス帳情報</param>
        /// <param name="intStartIndex">インデックス開始位置</param>
        /// <returns>対象データ数</returns>
        public static int MoveCollection(DataObjectV79.Device.Address.CAbbrCollection sourceList, ref DataObjectV345.Device.Address.CAbbrCollection destList, int intStartIndex)
        {

            // Holds the destination indexes that may be overwritten, in ascending order; it stays
            // null until the first one is found.
            int[] intAdd = null;
            int intValidItemCount = 0;
            // Counts the source entries written so far; it also points to the next free slot in
            // intAdd and is the return value.
            int intNextIndex = 0;

            // Nothing is written and 0 is returned when intStartIndex is past the last index.
            if (intStartIndex <= destList.Count - 1)
            {
                int index;
                //// リストから対象index番号を抽出
                for (index = intStartIndex; index <= destList.Count - 1; index++)
                {
                    // Only slots flagged Appended or Modified are collected. For example, with
                    // intStartIndex 1 and flags Appended, Modified, other, Appended at indexes 0
                    // to 3, intAdd ends as {1, 3} and intValidItemCount as 2.
                    switch (destList[index].EditFlag)
                    {
                        case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified:
                            {
                                int[] tmpArray = intAdd;
                                // The array is rebuilt one element longer on each hit and the old
                                // contents are copied in, so after k hits it holds exactly k
                                // indexes.
                                intAdd = new int[intValidItemCount + 1];
                                if (!(tmpArray == null))
                                {
                                    // The new array is always one longer than the old one, so
                                    // Math.Min picks tmpArray.Length and every earlier index is
                                    // kept.
                                    Array.Copy(tmpArray, intAdd, Math.Min(intValidItemCount + 1, tmpArray.Length));
                                }

                                // The index is stored before the count is raised, so
                                // intAdd[intValidItemCount - 1] is always the latest slot found.
                                intAdd[intValidItemCount] = index;
                                intValidItemCount++;
                                break;
                            }

                        default:
                            {
                                // 何もしない
                                break;
                            }
                    }
                }

                // With no writable slot the source list is not scanned at all and 0 is returned.
                if (intValidItemCount > 0)
                {
                    foreach (DataObjectV79.Device.Address.CAbbr sourceItem in sourceList)
                    {
                        // Only source entries flagged Registered or Deleted are considered; the
                        // switch has no default, so any other flag is passed over.
                        switch (sourceItem.EditFlag)
                        {
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                {
                                    // 転送処理
                                    if (IsEnableSendMode(sourceItem) && intNextIndex < intValidItemCount)
                                    {
                                        // Once every collected slot is used, the remaining source
                                        // entries are not written.
                                        DataObjectV345.Device.Address.CAbbr destItem = destList[intAdd[intNextIndex]];
                                        // destItem is not null, so ConvertItem overwrites the
                                        // existing destination object in place and the list
                                        // element itself changes. For example, the second
                                        // qualifying source entry is written into
                                        // destList[intAdd[1]].
                                        ConvertItem(sourceItem, ref destItem);
                                        intNextIndex++;
                                    }
                                    break;
                                }
                        }
                    }
                }
            }

            // The result is never more than intValidItemCount, and it is less when there are fewer
            // qualifying source entries than slots.
            return intNextIndex;
        }
        /// <summary>
        /// FAX,Internet FAXの共通モード設定がされてしる場合はfalseを返却
        /// </summary>
        /// <param name="source">CheckSourceのクラスリスト</param>
        private static bool IsEnableSendMode(DataObjectV79.Device.Address.CAbbr source)
        {
            // The send mode comes from the source entry itself, not from the destination.
            DataObjectV79.Device.Common.CEnumDefine.SendModeType typSendMode = source.WhatIsMySendMode();
            if (typSendMode == DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered || typSendMode == DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered || typSendMode == DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                // All three comparisons test NotRegistered, so false is returned only for that one
                // mode and true for every other mode.
                return false;
            }
            return true;
        }
        /// <summary>
        /// AbbrNo毎の変換
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <param name="dest">変換先データ</param>
        /// <returns>変換先アドレス帳情報</returns>
        public static DataObjectV345.Device.Address.CAbbr ConvertItem(DataObjectV79.Device.Address.CAbbr source, ref DataObjectV345.Device.Address.CAbbr dest)
        {
            // A caller's object is filled in place rather than replaced; MoveCollection relies on
            // this to update list elements it already holds.
            if (dest == null)
            {
                dest = new DataObjectV345.Device.Address.CAbbr();
            }

            // convertDest and dest are the same object, so every write below lands on what is
            // returned.
            DataObjectV345.Device.Address.CAbbr convertDest = dest;

            convertDest.AbbrNo = source.AbbrNo;
            convertDest.Name = source.Name;
            convertDest.SearchKey = source.SearchKey;
            convertDest.IsWellUse = source.IsWellUse;

            convertDest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is always replaced with a new object and UseReferLicence is always set
            // to "Level", whatever the source says; only the refer level is taken from the source.
            convertDest.ReferLicence = new DataObjectV345.Device.Address.Parameter.CReferLicence();
            convertDest.ReferLicence.UseReferLicence = "Level";
            convertDest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            convertDest.ReferLicence.ReferGroupNo = "0";    //現時点は固定値“0”が正解のためNULL対応必要なし

            //////// SendConfigure
            {
                // Nested destination objects are used as they already exist on dest and are never
                // created here, so dest and the source must both supply every sub-object that is
                // touched below.
                DataObjectV345.Device.Address.Parameter.CSendConfiguration dest_SendConfiguration = convertDest.SendConfiguration;

                dest_SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
                {
                    DataObjectV345.Device.Address.Parameter.CNotificationMode dest_NotificationMode = dest_SendConfiguration.NotificationMode;
                    dest_NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
                    dest_NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
                }
                {
                    DataObjectV345.Device.Address.Parameter.CEmailInfo dest_EmailInfo = dest_SendConfiguration.EmailInfo;

                    dest_EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
                    dest_EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
                }

                dest_SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

                {
                    DataObjectV345.Device.Address.Parameter.CAddressInfo dest_AddressInfo = dest_SendConfiguration.AddressInfo;

                    // The send mode and every mode's settings are copied together, so the entry
                    // keeps the data for modes other than the active one.
                    dest_AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
                    // EmailMode情報
                    dest_AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

                    // FtpServerMode情報
                    {
                        DataObjectV345.Device.Address.Parameter.CFtpServerMode dest_FtpServerMode = dest_AddressInfo.FtpServerMode;
                        dest_FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
                        dest_FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
                        dest_FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
                        dest_FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
                        dest_FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
                        dest_FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
                        dest_FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
                        dest_FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
                    }

                    // SmbMode情報
                    {
                        DataObjectV345.Device.Address.Parameter.CSmbMode dest_SmbMode = dest_AddressInfo.SmbMode;
                        dest_SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
                        dest_SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
                        dest_SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
                        dest_SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
                    }

                    {
                        DataObjectV345.Device.Address.Parameter.CBoxMode dest_BoxMode = dest_AddressInfo.BoxMode;
                        dest_BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
                        dest_BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
                    }

                    // FaxMode情報
                    dest_AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
                    dest_AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

                    // SipFaxMode情報
                    dest_AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

                    // IPAddressFaxMode情報
                    {
                        DataObjectV345.Device.Address.Parameter.CIPAddressFaxMode dest_IPAddressFaxMode = dest_AddressInfo.IPAddressFaxMode;
                        dest_IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
                        dest_IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
                    }

                    // WebDavMode情報
                    {
                        DataObjectV345.Device.Address.Parameter.CWebDavMode dest_WebDavMode = dest_AddressInfo.WebDavMode;
                        dest_WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
                        dest_WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
                        dest_WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
                        dest_WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
                        dest_WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
                        dest_WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
                        dest_WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
                    }

                    // Abbrファイル情報
                    dest_AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
                    dest_AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

                    // Smime情報（NextNGのみより必須項目）
                    dest_AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
                    dest_AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
                    dest_AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
                    dest_AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
                    dest_SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
                }
            }

            {
                // Fax settings follow the same pattern: the existing destination sub-objects are
                // filled from the matching source sub-objects.
                DataObjectV345.Device.Address.Parameter.CFaxConfiguration dest_FaxConfiguration = convertDest.FaxConfiguration;

                // Network情報
                dest_FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

                // FaxCommonMode情報
                {
                    DataObjectV345.Device.Address.Parameter.CFaxCommonMode dest_FaxCommonMode = dest_FaxConfiguration.FaxCommonMode;

                    dest_FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

                    // CommLine情報
                    {
                        DataObjectV345.Device.Address.Parameter.CCommLine dest_CommLine = dest_FaxCommonMode.CommLine;

                        dest_CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
                        // Line is copied as is before the check below, so Line3 or Line4 still
                        // appear in Line.
                        dest_CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
                        // When the line is Line3 or Line4, CommLine is set to "None". For any
                        // other line CommLine is not written, so a reused dest keeps its earlier
                        // value. Line must not be null, because Equals is called on it.
                        if (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") || source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4")) //Line3,Line4の場合None
                        {
                            dest_CommLine.CommLine = "None";
                        }
                    }

                    dest_FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
                    dest_FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
                    dest_FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

                    // InOutSide情報
                    {
                        DataObjectV345.Device.Address.Parameter.CInOutSide dest_InOutSide = dest_FaxCommonMode.InOutSide;

                        dest_InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
                        dest_InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
                    }

                    dest_FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
                    dest_FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
                }

                // FaxSendMode情報
                {
                    DataObjectV345.Device.Address.Parameter.CFaxSendMode dest_FaxSendMode = dest_FaxConfiguration.FaxSendMode;

                    dest_FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
                    dest_FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
                    dest_FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
                    dest_FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
                    dest_FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

                    // Timer情報
                    {
                        DataObjectV345.Device.Address.Parameter.CTimer dest_Timer = dest_FaxSendMode.Timer;

                        dest_Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
                        {
                            DataObjectV345.Device.Address.Parameter.CTimeAccessValue dest_TimeAccessValue = dest_Timer.TimeAccessValue;

                            dest_TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
                            dest_TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
                        }
                    }

                    dest_FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
                    dest_FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
                }

                // IfaxMode情報
                {
                    {
                        DataObjectV345.Device.Address.Parameter.CCapability dest_Capability = dest_FaxConfiguration.IfaxMode.Capability;

                        dest_Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

                        // ResolutionCapability情報
                        {
                            DataObjectV345.Device.Address.Parameter.CResolutionCapability dest_ResolutionCapability = dest_Capability.ResolutionCapability;

                            // The source resolution values are strings and are turned into
                            // booleans through ChengeBoolean, so each must be empty, "True" or
                            // "False".
                            dest_ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
                            dest_ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
                            dest_ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
                            dest_ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
                            dest_ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
                        }

                        // Paper情報
                        {
                            DataObjectV345.Device.Address.Parameter.CPaperCapability dest_PaperCapability = dest_Capability.PaperCapability;

                            // The paper and compression flags are already booleans in the source
                            // and are copied directly.
                            dest_PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
                            dest_PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
                            dest_PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
                        }

                        // Compression情報
                        {
                            DataObjectV345.Device.Address.Parameter.CCompression dest_Compression = dest_Capability.Compression;

                            dest_Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
                            dest_Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
                            dest_Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
                            dest_Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
                        }
                    }
                }
            }

            // The edit flag is mapped last, after all fields are copied.
            convertDest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            
            return dest;
        }

        /// <summary>
        /// An empty string gives false. Any other text goes to System.Convert.ToBoolean, which
        /// accepts "True" or "False" in any case, with surrounding white space, and throws
        /// FormatException for anything else. For example, "true" gives true and "" gives false.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            if (strParam == "")
            {
                return false;
            }

            return System.Convert.ToBoolean(strParam);
        }

        /// <summary>
        /// アドレス帳情報の変換(エントリ毎)
        /// </summary>
        /// <param name="sourceList">V79 アドレス帳情報</param>
        /// <returns>V345 アドレス帳情報</returns>
        public static DataObjectV345.Device.Address.CAbbrCollection Convert(DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this converts every entry with no send-mode filter, so the
            // result has as many entries as the source, in the same order.
            DataObjectV345.Device.Address.CAbbrCollection destList = new DataObjectV345.Device.Address.CAbbrCollection();

            foreach (DataObjectV79.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }
        /// <summary>
        /// アドレス帳情報の変換
        /// </summary>
        /// <param name="source">V79 アドレス帳情報</param>
        /// <returns>V345 アドレス帳情報</returns>
        public static DataObjectV345.Device.Address.CAbbr Convert(DataObjectV79.Device.Address.CAbbr source)
        {
            // A new object is always created here, so this path never updates an existing
            // destination entry.
            DataObjectV345.Device.Address.CAbbr dest = new DataObjectV345.Device.Address.CAbbr();

            // 初期化
            dest.SetDefault(true);

            // リフレクションを使って変換する
            object boxed_dest = dest;
            // Transfer receives dest through an object variable passed by ref, but the method
            // returns the dest variable, not boxed_dest.
            CTransferByReflection.Transfer(source, ref boxed_dest, CTransferByReflection.CopyMethod.FieldToProp);

            // The edit flag is set after the transfer, so the mapped value wins over anything the
            // transfer wrote to it.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
