/*
 * Converts abbreviated-address entries from V79 to V50 objects along two routes. CreateCollection
 * and MoveCollection drop entries whose send mode IsEnableSendMode rejects, and fill each target
 * with ConvertItem, a hand-written field-by-field copy that also fixes a few values.
 * CreateCollection builds a new list. MoveCollection overwrites existing destination entries in
 * place: it first collects the indexes of Modified or Deleted entries from a start index onward,
 * then writes eligible source entries into those slots in order. The two Convert overloads start
 * from SetDefault and copy by CTransferByReflection with no send-mode filter. Every route maps
 * EditFlag through CCommon.GetEditFlag.
 */
using System;
using System.Linq;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV50.Address
{
    /// <summary>
    /// アドレス情報
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// クラス作成
        /// </summary>
        /// <remarks>
        /// 機内アドレス集にコピーしないのは
        /// 宛先送信モード＝＝D4   機内アドレス集にコピーしない・・・・・・・・・・・・・・・・・内部宛先はコピーしない。
        /// 
        /// </remarks>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection
                                    CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            // An empty source gives an empty new list; a null sourceList throws in the foreach.
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection localList = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr sourceItem in sourceList)
            {
                // localItem is reset to null on each pass, so ConvertItem allocates a fresh entry
                // for every source item. If it kept the previous object, every slot in the list
                // would point to one object, overwritten by the last entry.
                DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr localItem = null;
                // Rejected entries are dropped, so the list can be shorter and positions shift.
                // Example: three source entries where the second is SipFax give a two-entry list
                // holding the first and third.
                if (IsEnableSendMode(sourceItem))
                {
                    localList.Add(ConvertItem(sourceItem, ref localItem));
                }
            }
            return localList;
        }

        /// <summary>
        /// Returns how many source entries were written into destList. Example: destList flags
        /// Registered, Modified, Registered, Deleted, Modified with intStartIndex 2 collect slots
        /// [3, 4]. Three eligible source entries then fill dest[3] and dest[4] and 2 is returned.
        /// The destList reference itself is never reassigned; only its items change.
        /// </summary>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection sourceList
                                         , ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection destList
                                         , int intStartIndex)
        {
            // intEditItemIndex holds the destination indexes found so far and intCollectionCount
            // their number. intMoveCount counts the slots written.
            int[] intEditItemIndex = null;
            int intCollectionCount = 0;
            int intMoveCount = 0;

            DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection localDestList = destList;
            // an empty destList also returns 0. Nothing is written and 0 is returned when
            // intStartIndex is past the last index.
            if (intStartIndex <= (localDestList.Count - 1))
            {
                for (int i = intStartIndex; i <= localDestList.Count - 1; i++)
                {
                    switch (localDestList[i].EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            //編集/削除された項目
                            int[] saveList = intEditItemIndex;
                            // The array grows by one slot per match, by allocating and copying.
                            // Since the new length is intCollectionCount + 1 and saveList.Length
                            // equals intCollectionCount, Math.Min always copies all earlier
                            // indexes. Example: after matches at 3 and 4 the array is [3, 4].
                            intEditItemIndex = new int[intCollectionCount + 1];
                            if (saveList != null)
                            {
                                System.Array.Copy(saveList, intEditItemIndex, Math.Min(intCollectionCount + 1, saveList.Length));
                            }
                            intEditItemIndex[intCollectionCount] = i;
                            intCollectionCount++;
                            break;
                    }
                }

                // The source is read only when at least one slot was found; otherwise 0 is
                // returned.
                if (intCollectionCount > 0)
                {
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr sourceItem in sourceList)
                    {
                        // Only Registered, Appended and Modified source entries are written. Other
                        // flags, such as Deleted, are skipped and use no slot.
                        switch (sourceItem.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // Only entries that pass IsEnableSendMode use up a slot. The break
                                // inside leaves only the switch, so the loop still runs to the end
                                // of sourceList but writes nothing more.
                                if (IsEnableSendMode(sourceItem))
                                {
                                    // Once every collected slot is used, the remaining source
                                    // entries are not written.
                                    if (intMoveCount >= intCollectionCount) break;
                                    // The existing destination object is passed in non-null, so
                                    // ConvertItem fills it in place and it keeps its place in
                                    // destList. Members ConvertItem does not set keep their old
                                    // values, and EditFlag is replaced by the source's mapped
                                    // flag, so a Deleted slot takes the source entry's state.
                                    DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr localdestItem = destList[intEditItemIndex[intMoveCount]];
                                    ConvertItem(sourceItem, ref localdestItem);
                                    intMoveCount++;
                                }
                                break;
                        }
                    }
                }
            }
            // The result is between 0 and intCollectionCount. Collected slots beyond it are left
            // untouched.
            return intMoveCount;
        }

        /// <summary>
        /// Returns false for SipFax and NotRegistered and true for every other send mode.
        /// CreateCollection and MoveCollection use it as their filter; the Convert overloads do not
        /// call it.
        /// </summary>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();
            // 送信モード＝＝D4 機内アドレス集にコピーしない            
            switch (sendMode)
            {
                case CEnumDefine.SendModeType.SipFax:   // V5.0以前は送信モードにSIP modeがなかった
                case CEnumDefine.SendModeType.NotRegistered:    // V5.0以前は送信モードにIP Address fax modeがなかった
                    return false;

                default:
                    return true;
            }
        }

        /// <summary>
        /// アイテム作成
        /// </summary>
        /// <remarks>
        /// 不通通知→設定使用否 </remarks>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr
                                    ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source
                                                , ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr dest)
        {
            // A null dest gets a new object, assigned back through ref so the caller's variable
            // also points to it. A non-null dest is filled in place, and the same object is
            // returned either way.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr();
            }

            DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr localDest = dest;

            localDest.AbbrNo = source.AbbrNo;
            localDest.Name = source.Name;
            localDest.SearchKey = source.SearchKey;
            localDest.IsWellUse = source.IsWellUse;
            localDest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is always replaced. Only ReferPossibleLevel comes from the source,
            // while UseReferLicence is fixed to "Level" and ReferGroupNo to "0", so the source's
            // group refer settings are not carried over.
            localDest.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CReferLicence();

            localDest.ReferLicence.UseReferLicence = "Level";
            localDest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            localDest.ReferLicence.ReferGroupNo = "0";

            // SendConfiguration and its nested parts are not created here. They must already be
            // non-null on both dest and source, or NullReferenceException is thrown.
            localDest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            // 不達通知自動設定のまま
            localDest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            localDest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            localDest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            localDest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            localDest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // Settings for every send mode (FTP, SMB, box, fax, IFAX, SIP fax, IP-address fax,
            // WebDAV) are copied whatever SendMode is, so an entry keeps data for modes it does
            // not use.
            localDest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

            localDest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            localDest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            localDest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            localDest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            localDest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            localDest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            localDest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            localDest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            localDest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            localDest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            localDest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            localDest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            localDest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            localDest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            localDest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            localDest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            localDest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            localDest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            localDest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            localDest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            localDest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            localDest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            localDest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            localDest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            localDest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            localDest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            localDest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            localDest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            localDest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            // 送信するアドレスに設定されている証明書情報
            localDest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            localDest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            localDest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            localDest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            localDest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

            localDest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            localDest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            localDest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            // Line is copied before the Line3/Line4 check below. That check calls Equals on the
            // source Line, so a null Line throws NullReferenceException. The match is ordinal and
            // case-sensitive, so "line3" does not match.
            localDest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            // Both tests read Line. When either matches, CommLine is set to "None", which also sets
            // Line to "None".
            if (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") ||
                source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4"))
            {
                localDest.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None";
            }

            localDest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            localDest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            localDest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            localDest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            localDest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            localDest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            localDest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            localDest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            localDest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            localDest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            localDest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            localDest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            localDest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            // Hour and minute are copied as separate fields, with no range check.
            localDest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            localDest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            localDest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            localDest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            // The five resolution flags below are strings in the source and booleans in the
            // target, and they go through ChengeBoolean. The paper-width and compression flags are
            // copied as they are.
            localDest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            // Parse of the Resol200_100
            localDest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);

            // Parse of the Resol200_200
            localDest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);

            // Parse of the Resol300_300
            localDest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);

            // Parse of the Resol400_400
            localDest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);

            // Parse of the Resol600_600
            localDest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            // Parse of the IsFaxOriginalWidth1
            localDest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;

            // Parse of the IsFaxOriginalWidth2
            localDest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;

            // Parse of the IsFaxOriginalWidth3
            localDest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            // Parse of the IsMh
            localDest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;

            // Parse of the IsMr
            localDest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;

            // Parse of the IsMmr
            localDest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;

            // Parse of the IsJbig
            localDest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // EditFlag is mapped, not copied, because source and target use different enum types.
            localDest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV50.Common.CCommon.GetEditFlag(source.EditFlag);

            // dest and localDest refer to the same object.
            return dest;
        }

        /// <summary>
        /// Returns false for "" and also for null, since Convert.ToBoolean returns false for a null
        /// string. "True" and "false" parse in any letter case. Other text, such as "1", throws
        /// FormatException, and this stops the whole entry's conversion.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            if (strParam == "")
                return false;

            return System.Convert.ToBoolean(strParam);
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection
                                    Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, no send-mode filter is applied, so the result has one entry
            // per source entry, in source order.
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection DestColl = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr sourceItem in sourceList)
            {
                DestColl.Add(Convert(sourceItem));
            }

            return DestColl;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr
                                    Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr();
            // SetDefault runs before the transfer, so members the transfer does not set keep their
            // defaults.
            dest.SetDefault(true);
            // ret refers to the same instance as dest. After the call the method goes on with
            // dest, not ret.
            object ret = dest;
            CTransferByReflection.Transfer(source, ref ret, CTransferByReflection.CopyMethod.FieldToProp);
            // EditFlag is set after the transfer, so the mapped value replaces anything the
            // transfer wrote there.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV50.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
