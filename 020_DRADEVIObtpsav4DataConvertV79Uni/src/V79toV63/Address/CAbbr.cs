/*
 * Converts V79 address-book entries into V63 entries. CreateCollection builds a new list from the
 * entries whose send mode passes IsEnableSendMode. MoveCollection instead writes converted entries
 * into slots of an existing list that are flagged Appended or Modified. Both use ConvertItem,
 * which copies field by field, creating a new item when given null and rewriting an existing one
 * in place. The Convert overloads work differently: they copy every entry, with no send-mode
 * filter, onto a defaulted item by reflection. All paths set the edit flag last through
 * CCommon.GetEditFlag.
 */
using System;
using System.Linq;


using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using COP = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using NOP = DRADEVIO.bt.psa.v4.DataObjectV63.Device;


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV63.Address
{
    public class CAbbr
    {
        /// <summary>
        /// 登録アイテム一覧リスト作成
        /// </summary>
        /// <param name="sourceList">
        /// 変換対象ユニティデータ(V79)
        /// </param>
        /// <returns>
        /// アイテム一覧リスト(V63)
        /// </returns>
        public static NOP.Address.CAbbrCollection CreateCollection(COP.CAbbrCollection sourceList)
        {
            NOP.Address.CAbbrCollection destList = new NOP.Address.CAbbrCollection();

            // Entries whose send mode is Fax, Box or NotRegistered are dropped, so the result can
            // be shorter than sourceList; an empty source gives an empty list.
            foreach (COP.CAbbr source in sourceList)
            {
                // dest starts as null on every pass so that ConvertItem creates a fresh V63 item
                // instead of overwriting the previous one.
                NOP.Address.CAbbr dest = null;
                if (IsEnableSendMode(source))
                {
                    // ConvertItem returns the item it created, and that item is added once per
                    // accepted entry.
                    destList.Add(ConvertItem(source, ref dest));
                }
            }
            return destList;
        }

        /// <summary>
        /// 登録アイテムリスト コレクション移動
        /// </summary>
        /// <param name="sourceList">
        /// 変換対象ユニティデータ(V79)
        /// </param>
        /// <param name="destList">
        /// アイテム一覧リスト(V63)
        /// </param>
        /// <param name="intStartIndex">
        /// 登録アイテム 開始Index
        /// </param>
        /// <returns>
        /// 移動件数
        /// </returns>
        public static int MoveCollection(COP.CAbbrCollection sourceList, ref NOP.Address.CAbbrCollection destList, int intStartIndex)
        {
            // indexSendList collects the destination indexes to overwrite, intSendCount counts
            // them, and intCount counts the source entries actually written, which is the return
            // value.
            int[] indexSendList = null;
            int intCount = 0;
            int intSendCount = 0;

            // dest refers to the same collection as destList; items are changed in place and the
            // ref parameter itself is never reassigned.
            NOP.Address.CAbbrCollection dest = destList;


            // 移動先コレクション中の送信要求箇所探索
            if (intStartIndex <= dest.Count - 1)
            {
                // The scan runs only when intStartIndex is within the list; otherwise the method
                // returns 0 and no item changes. Example: flags Registered, Appended, Modified,
                // Appended with start 1 collect indexes 1, 2 and 3, while start 4 collects
                // nothing.
                for (int i = intStartIndex; i <= dest.Count - 1; i++)
                {
                    NOP.Common.CEnumDefine.EEditFlag flag = dest[i].EditFlag;
                    if (flag == NOP.Common.CEnumDefine.EEditFlag.Appended || flag == NOP.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        // 配列の移動
                        int[] ids = indexSendList;
                        // The index array grows by one slot per hit: a new array of intSendCount +
                        // 1 elements is made and all earlier indexes are copied in, so after the
                        // loop its length equals intSendCount.
                        ids = new int[intSendCount + 1];
                        if (indexSendList != null)
                            Array.Copy(indexSendList, ids, Math.Min(intSendCount + 1, indexSendList.Length));
                        ids[intSendCount] = i;

                        indexSendList = ids;
                        intSendCount++;
                    }
                }
                // With no Appended or Modified slot from intStartIndex on, the source list is not
                // read at all and 0 is returned.
                if (intSendCount > 0)
                {
                    foreach (COP.CAbbr source in sourceList)
                    {
                        // A source entry takes a slot only if it is Registered, Appended or
                        // Modified and also passes the send-mode filter; any other entry is
                        // skipped without using a slot.
                        CEnumDefine.EEditFlag flag = source.EditFlag;
                        if (flag == CEnumDefine.EEditFlag.Registered
                            || flag == CEnumDefine.EEditFlag.Appended
                            || flag == CEnumDefine.EEditFlag.Modified)
                        {
                            if (IsEnableSendMode(source))
                            {
                                // Target slots are taken in order, one per accepted source entry.
                                // Once every collected slot is used, the remaining source entries
                                // are not written.
                                if (intCount >= indexSendList.Length) break;
                                // dest2 is the item already stored in the collection, and
                                // ConvertItem overwrites its fields in place, so the collection
                                // sees the change without any reassignment.
                                NOP.Address.CAbbr dest2 = dest[indexSendList[intCount]];
                                ConvertItem(source, ref dest2);
                                intCount++;
                            }
                        }
                    }
                }
            }
            // The count is at most the number of collected slots; slots left unfilled keep their
            // previous contents.
            return intCount;
        }

        /// <summary>
        /// 対象/変更項目判別する.
        /// </summary>
        /// <param name="source">
        /// 変換対象ユニティデータ(V79)
        /// </param>
        /// <returns></returns>
        private static bool IsEnableSendMode(COP.CAbbr source)
        {
            // Only the Fax, Box and NotRegistered send modes are rejected; every other value
            // returned by WhatIsMySendMode counts as sendable.
            CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();

            if (sendMode == CEnumDefine.SendModeType.Fax ||
                sendMode == CEnumDefine.SendModeType.Box ||
                sendMode == CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// 登録アイテム単体変換
        /// </summary>
        /// <param name="source">
        /// 変換対象ユニティデータ(V79)
        /// </param>
        /// <param name="dest">
        /// 変換後項目(V63)
        /// </param>
        /// <returns></returns>
        public static NOP.Address.CAbbr ConvertItem(COP.CAbbr source, ref NOP.Address.CAbbr dest)
        {
            // A null dest gets a new V63 item, and the ref parameter then points at it; a non-null
            // dest is reused and overwritten.
            if (dest == null) { dest = new NOP.Address.CAbbr(); }
            NOP.Address.CAbbr destItem = dest;

            // No source part is null-checked: source and each nested object read below must be
            // non-null, or a NullReferenceException stops the conversion.
            destItem.AbbrNo = source.AbbrNo;
            destItem.Name = source.Name;
            destItem.SearchKey = source.SearchKey;
            destItem.IsWellUse = source.IsWellUse;
            destItem.EnableCommunicationSetting = source.EnableCommunicationSetting;

            #region ReferLicence
            // ReferLicence is the only nested object replaced by a new instance; the others below
            // are taken from destItem and written into, so the destination must already hold them.
            destItem.ReferLicence = new NOP.Address.Parameter.CReferLicence();
            destItem.ReferLicence.UseReferLicence = "Level"; // 固定
            // Only the level is taken from the source; the usage mode above and the group number
            // below do not depend on it.
            destItem.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            destItem.ReferLicence.ReferGroupNo = "0"; // 固定
            #endregion

            #region SendConfiguration
            NOP.Address.Parameter.CSendConfiguration destSendConfig = destItem.SendConfiguration;
            destSendConfig.SendGroup = source.SendConfiguration.SendGroup;

            #region NotificationMode
            NOP.Address.Parameter.CNotificationMode destNotificationMode = destSendConfig.NotificationMode;
            destNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            #endregion

            #region EmailInfo
            NOP.Address.Parameter.CEmailInfo destEmailInfo = destSendConfig.EmailInfo;
            destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            #endregion

            destSendConfig.TargetAddressType = source.SendConfiguration.TargetAddressType;

            #region AddressInfo
            NOP.Address.Parameter.CAddressInfo destAddressInfo = destSendConfig.AddressInfo;
            // The FTP, SMB, box, fax, IP fax, WebDAV and S/MIME data are all copied whatever the
            // send mode is, so settings for modes other than the selected one pass through as
            // well.
            destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            #region FtpServerMode
            NOP.Address.Parameter.CFtpServerMode destFtpServerMode = destAddressInfo.FtpServerMode;
            destFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            #endregion

            #region SmbMode
            NOP.Address.Parameter.CSmbMode destSmbMode = destAddressInfo.SmbMode;
            destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            #endregion

            #region BoxMode
            NOP.Address.Parameter.CBoxMode destBoxMode = destAddressInfo.BoxMode;
            destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            #endregion

            destAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            destAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            destAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            #region IPAddressFaxMode
            NOP.Address.Parameter.CIPAddressFaxMode destIPAddressFaxMode = destAddressInfo.IPAddressFaxMode;
            destIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            #endregion

            #region WebDavMode
            NOP.Address.Parameter.CWebDavMode destWebDavMode = destAddressInfo.WebDavMode;
            destWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            #endregion

            destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            #region SmimeSettingData
            destAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            destAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            destAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            #endregion
            #endregion

            #endregion

            #region FaxConfiguration
            // Fax settings are copied here too, because ConvertItem applies no send-mode filter of
            // its own; only the collection methods filter out Fax entries.
            NOP.Address.Parameter.CFaxConfiguration destFaxConfiguration = destItem.FaxConfiguration;

            #region NetworkFaxMode
            destFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            #endregion

            #region FaxCommonMode
            NOP.Address.Parameter.CFaxCommonMode destFaxCommonMode = destFaxConfiguration.FaxCommonMode;

            destFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            #region CommLine
            NOP.Address.Parameter.CCommLine destCommLine = destFaxCommonMode.CommLine;
            destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            #endregion

            destFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            destFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            destFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            #region InOutSide
            NOP.Address.Parameter.CInOutSide destInOutSide = destFaxCommonMode.InOutSide;
            destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            #endregion

            destFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            destFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            #endregion

            #region FaxSendMode
            NOP.Address.Parameter.CFaxSendMode destFaxSendMode = destFaxConfiguration.FaxSendMode;

            destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            #region Timer
            NOP.Address.Parameter.CTimer destTimer = destFaxSendMode.Timer;
            destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            #region TimeAccessValue
            NOP.Address.Parameter.CTimeAccessValue destTimeAccessValue = destTimer.TimeAccessValue;
            destTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            destTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            #endregion
            #endregion

            destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            #endregion

            #region IfaxMode
            NOP.Address.Parameter.CCapability destCapability = destFaxConfiguration.IfaxMode.Capability;

            destCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            #region ResolutionCapability
            NOP.Address.Parameter.CResolutionCapability destResolutionCapability = destCapability.ResolutionCapability;
            // The resolution flags arrive as strings and go through ChengeBoolean, unlike the
            // paper and compression flags below, which are assigned directly.
            destResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            #endregion

            #region PaperCapability
            NOP.Address.Parameter.CPaperCapability destPaperCapability = destCapability.PaperCapability;

            destPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            #endregion

            NOP.Address.Parameter.CCompression destCompression = destCapability.Compression;
            destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            #endregion
            #endregion

            // The edit flag is set last from the source flag through CCommon.GetEditFlag, so an
            // item reused by MoveCollection ends with that mapped flag rather than its own
            // Appended or Modified one.
            destItem.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV63.Common.CCommon.GetEditFlag(source.EditFlag);

            // The returned object is the same one the ref parameter now holds.
            return dest;
        }

        /// <summary>
        /// An empty string gives false. Any other text goes to Convert.ToBoolean, which gives false
        /// for null, accepts True or False in any letter case, and throws FormatException for
        /// anything else, such as "1".
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            if( strParam == "")
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }
        /// <summary>
        /// 登録アイテム一括変換
        /// </summary>
        /// <param name="sourceList">
        /// 変換対象ユニティデータ(V79)
        /// </param>
        /// <returns>
        /// 変換後項目(V63)
        /// </returns>
        public static NOP.Address.CAbbrCollection Convert(COP.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this converts every source entry, including Fax, Box and
            // NotRegistered ones, and it does not use ConvertItem.
            NOP.Address.CAbbrCollection destList = new NOP.Address.CAbbrCollection();

            foreach (COP.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// 登録アイテム単体変換
        /// </summary>
        /// <param name="source">
        /// 変換対象ユニティデータ(V79)
        /// </param>
        /// <returns>
        /// 変換後項目(V63)
        /// </returns>
        public static NOP.Address.CAbbr Convert(COP.CAbbr source)
        {
            NOP.Address.CAbbr dest = new NOP.Address.CAbbr();
            // Defaults are set first so that any property the reflection transfer does not reach
            // keeps its default value.
            dest.SetDefault(true); // デフォルト値の設定
            // Transfer takes its target as a ref object, so the item is passed through this
            // variable.
            object destObject = dest;
            const CTransferByReflection.CopyMethod flag = CTransferByReflection.CopyMethod.FieldToProp;
            CTransferByReflection.Transfer(source, ref destObject, flag);
            // EditFlag is assigned after the transfer, so the mapped flag replaces whatever the
            // transfer wrote there.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV63.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
