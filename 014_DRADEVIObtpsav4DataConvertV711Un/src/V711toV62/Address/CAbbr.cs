/*
 * Converts version 711 abbreviated address entries into version 62 ones. CreateCollection builds a
 * new list, keeping only entries whose send mode is not NotRegistered. MoveCollection instead
 * refills existing destination slots flagged Appended or Deleted, from a start index, with
 * qualifying source entries in order. Both go through ConvertItem, which copies settings field by
 * field into nested objects already held by the destination. Convert takes a separate path: it
 * sets defaults and then copies by reflection, with no send-mode filtering. Every path ends by
 * mapping the source EditFlag through CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV62.Address
{
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV62.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address;
    using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common;
    using V711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;

    /// <summary>
    /// Stateless; all members are static and share no fields.
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// Creates a V62 collection from the specified V711 collection.
        /// </summary>
        /// <param name="sourceList">The V711 collection.</param>
        /// <returns>The V62 collection.</returns>
        public static CAbbrCollection CreateCollection(V711.CAbbrCollection sourceList)
        {
            // An empty source gives an empty list; a null source throws when the foreach starts.
            CAbbrCollection list = new CAbbrCollection();
            foreach (V711.CAbbr sourceItem in sourceList)
            {
                // Reset to null on each pass so ConvertItem allocates a fresh item; reusing one
                // item would overwrite entries already added to the list.
                DataObjectV62.Device.Address.CAbbr destItem = null;
                if (IsEnableSendMode(sourceItem))
                {
                    list.Add(ConvertItem(sourceItem, ref destItem));
                }
            }

            return list;
        }

        /// <summary>
        /// This method is used to convert some items of the specified V711 collection to the V62 collection as the destination collection.
        /// </summary>
        /// <param name="sourceList">The V711 collection.</param>
        /// <param name="destList">The V62 collection.</param>
        /// <param name="intStartIndex">The start index from which the copy begins.</param>
        /// <returns>The number of converted items.</returns>
        public static int MoveCollection(V711.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
        {
            // Holds the destination indexes of reusable slots. j counts the slots found and k
            // counts the slots filled.
            int[] targetIndex = null;
            int j = 0;
            int k = 0;

            // Nothing is moved unless intStartIndex is below Count; a start index on the last
            // element is still examined.
            if (intStartIndex <= destList.Count - 1)
            {
                // Only an alias of destList; ConvertItem writes into the existing elements, so the
                // caller sees the changes through destList itself.
                CAbbrCollection targetList = destList;

                // 移動先のコレクションから、移動対象の要素のインデックスをリストにします。
                for (int i = intStartIndex; i <= targetList.Count - 1; i++)
                {
                    // Only slots flagged Appended or Deleted count as free; slots with any other
                    // flag are left untouched.
                    CEnumDefine.EEditFlag editFlag = targetList[i].EditFlag;
                    switch (editFlag)
                    {
                        case CEnumDefine.EEditFlag.Appended:
                        case CEnumDefine.EEditFlag.Deleted:
                            int[] tmpList = targetIndex;
                            // The array grows by one per match, keeping earlier entries; tmpList
                            // always has j elements, so the Min yields j. Example: intStartIndex 2
                            // with Appended at 3 and Deleted at 5 gives targetIndex {3, 5} and j =
                            // 2.
                            targetIndex = new int[j + 1];

                            if (tmpList != null)
                            {
                                System.Array.Copy(tmpList, targetIndex, System.Math.Min(j + 1, tmpList.Length));
                            }

                            targetIndex[j] = i;
                            j++;
                            break;
                    }
                }

                // With no free slots the source is never read and 0 is returned.
                if (j > 0)
                {
                    foreach (V711.CAbbr sourceItem in sourceList)
                    {
                        // Source flags use the V711 enum; only Registered and Modified entries are
                        // moved into slots.
                        DataObjectV711.Device.Common.CEnumDefine.EEditFlag editFlag = sourceItem.EditFlag;
                        switch (editFlag)
                        {
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // Slots are filled in source order. With targetIndex {3, 5} and
                                // sendable sources [Registered A, Deleted B, Modified C,
                                // Registered D], A goes to index 3, C goes to index 5, B is
                                // ignored and D finds no slot; the result is 2.
                                if (k < j && IsEnableSendMode(sourceItem))
                                {
                                    // Qualifying source items beyond the number of slots found
                                    // are skipped, because k is checked against j.
                                    DataObjectV62.Device.Address.CAbbr destItem = targetList[targetIndex[k]];
                                    // destItem is non-null, so ConvertItem overwrites the slot in
                                    // place, including its EditFlag, which is replaced by the
                                    // mapping of the source flag.
                                    ConvertItem(sourceItem, ref destItem);
                                    k++;
                                }

                                break;
                        }
                    }
                }
            }

            // 0 when intStartIndex is at or past Count or when no slot or qualifying source was
            // found.
            return k;
        }

        /// <summary>
        /// Whether the destination collection(V62) creates specified.
        /// </summary>
        /// <param name="source">Including the V711 collection that conversion source.</param>
        /// <returns>The result of IsEnableSendMode.</returns>
        private static bool IsEnableSendMode(V711.CAbbr source)
        {
            // Only NotRegistered is excluded; every other send-mode value, current or added later,
            // returns true.
            DataObjectV711.Device.Common.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();

            switch (sendMode)
            {
                case DataObjectV711.Device.Common.CEnumDefine.SendModeType.NotRegistered:
                    return false;

                default:
                    return true;
            }
        }

        /// <summary>
        /// This method is used to convert V711 item to V62 item as the destination item.
        /// </summary>
        /// <param name="source">The V711 item.</param>
        /// <param name="dest">The V62 item.</param>
        /// <returns>The dest address book.</returns>
        public static DataObjectV62.Device.Address.CAbbr ConvertItem(V711.CAbbr source, ref DataObjectV62.Device.Address.CAbbr dest)
        {
            // A new item is created only when none is given, and it is written back through the
            // ref, so the caller's variable and the return value are the same object.
            if (dest == null)
            {
                dest = new DataObjectV62.Device.Address.CAbbr();
            }

            DataObjectV62.Device.Address.CAbbr destItem = dest;

            destItem.AbbrNo = source.AbbrNo;
            destItem.Name = source.Name;
            destItem.SearchKey = source.SearchKey;
            destItem.IsWellUse = source.IsWellUse;
            destItem.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence
            destItem.ReferLicence = new CReferLicence();
            // ReferLicence is always replaced by a fresh object. Only ReferPossibleLevel comes
            // from the source; UseReferLicence and ReferGroupNo are fixed to "Level" and "0"
            // whatever the source holds.
            destItem.ReferLicence.UseReferLicence = "Level";
            destItem.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            destItem.ReferLicence.ReferGroupNo = "0";

            // The nested objects are read from dest rather than created, so they must already be
            // non-null on dest or these assignments throw. A reused item keeps its nested objects,
            // and only the listed members are overwritten.
            CSendConfiguration destSendConfiguration = destItem.SendConfiguration;
            destSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            CNotificationMode destNotificationMode = destSendConfiguration.NotificationMode;
            destNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            // Only ToInfo is carried over from the source email mode.
            destNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            CEmailInfo destEmailInfo = destSendConfiguration.EmailInfo;
            destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            destSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            CAddressInfo destAddressInfo = destSendConfiguration.AddressInfo;
            // Each destination type below takes only the members listed. Credentials such as the
            // FTP, SMB and WebDAV passwords are assigned as they are, with no transformation.
            destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            CFtpServerMode destFtpServerMode = destAddressInfo.FtpServerMode;
            destFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            destFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            CSmbMode destSmbMode = destAddressInfo.SmbMode;
            destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            CBoxMode destBoxMode = destAddressInfo.BoxMode;
            destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            destAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            destAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            destAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            CIPAddressFaxMode destIPAddressFaxMode = destAddressInfo.IPAddressFaxMode;
            destIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            CWebDavMode destWebDavMode = destAddressInfo.WebDavMode;
            destWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // These cross-reference numbers are copied as given, without checking that the
            // referenced entries exist in the destination.
            destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            // S/MIME
            destAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            destAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            destAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            CFaxConfiguration destFaxConfiguration = destItem.FaxConfiguration;

            // Fax Parameter

            // Network Fax Mode
            destFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            // Fax Common Mode
            CFaxCommonMode destFaxMode2 = destFaxConfiguration.FaxCommonMode;
            destFaxMode2.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            CCommLine destCommLine = destFaxMode2.CommLine;
            destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            destFaxMode2.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            destFaxMode2.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            destFaxMode2.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            CInOutSide destInOutSide = destFaxMode2.InOutSide;
            destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            destFaxMode2.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            destFaxMode2.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            // Fax Send Mode
            CFaxSendMode destFaxMode3 = destFaxConfiguration.FaxSendMode;
            destFaxMode3.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            destFaxMode3.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            destFaxMode3.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            destFaxMode3.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            destFaxMode3.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            CTimer destTimer = destFaxMode3.Timer;
            destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            CTimeAccessValue destTimeAccessValue = destTimer.TimeAccessValue;
            destTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            destTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            destFaxMode3.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            destFaxMode3.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            // IFax Mode
            CCapability destCapability = destFaxConfiguration.IfaxMode.Capability;
            destCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            CResolutionCapability destResolutionCapability = destCapability.ResolutionCapability;
            // The V711 resolution flags are strings, so each one goes through ChengeBoolean. Text
            // other than a boolean word makes the whole conversion throw FormatException.
            destResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            CPaperCapability destPaperCapability = destCapability.PaperCapability;
            destPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            CCompression destCompression = destCapability.Compression;
            destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // Set last, so the flag reflects the source entry even when a reused slot was Appended
            // or Deleted before.
            destItem.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// This method is used to convert boolean type from string. 
        /// </summary>
        /// <param name="strParam">A string type value.</param>
        /// <returns>Boolean  type changing from string.</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // Checked first because Convert.ToBoolean throws FormatException on an empty string; a
            // null string reaches the next line and yields false.
            if (strParam == string.Empty)
            {
                return false;
            }
            else
            {
                // Accepts "True" or "False" in any letter case, with surrounding white space
                // ignored; any other text throws FormatException.
                return System.Convert.ToBoolean(strParam);
            }
        }


        /// <summary>
        /// This method is used to convert V711 collection to V62 collection.
        /// </summary>
        /// <param name="sourceList">The V711 collection.</param>
        /// <returns>The V62 collection.</returns>
        public static CAbbrCollection Convert(V711.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, every source item is converted, including those whose send
            // mode is NotRegistered; item order is kept.
            CAbbrCollection list = new CAbbrCollection();
            foreach (V711.CAbbr sourceItem in sourceList)
            {
                list.Add(Convert(sourceItem));
            }

            return list;
        }

        /// <summary>
        /// This method is used to convert V711 item to V62 item.
        /// </summary>
        /// <param name="source">The V711 item.</param>
        /// <returns>The V62 item.</returns>
        public static DataObjectV62.Device.Address.CAbbr Convert(V711.CAbbr source)
        {
            DataObjectV62.Device.Address.CAbbr dest = new DataObjectV62.Device.Address.CAbbr();
            // Defaults are applied before the reflection copy, so members the copy does not set
            // keep the values SetDefault gave them.
            dest.SetDefault(true);

            // Transfer takes an object by ref. Since the type is a class, destObject refers to the
            // same instance, and the code keeps using dest afterwards.
            object destObject = dest;
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.FieldToProp);

            // Assigned after the transfer so the mapped flag replaces whatever the reflection copy
            // may have put in EditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
