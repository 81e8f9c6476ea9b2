/*
 * Converts V6.5 address-book entries into V7.19 form along two paths. CreateCollection and
 * MoveCollection use ConvertItem, an explicit field-by-field copy, and both drop entries whose
 * send mode IsEnableSendMode rejects. CreateCollection builds new entries, while MoveCollection
 * writes source entries over existing destination entries flagged Modified or Deleted. The Convert
 * overloads instead copy by reflection after SetDefault and apply no send-mode filter. Every path
 * ends by mapping EditFlag through CCommon.GetEditFlag.
 */
using System;
using System.Linq;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V65toV719.Address
{
    /// <summary>
    /// class：CAbbr
    /// </summary>
    public class CAbbr
    {
        #region publicメソッド

        /// <summary>
        /// CAbbrCollectionを変換して返します。
        /// </summary>
        /// <param name="sourceList"><see cref="DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection"/>のリストオブジェクト</param>
        /// <returns>変換した<see cref="DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection"/>のリストオブジェクト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection CreateCollection(
            DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection retList =
                new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection();

            // Source order is kept; an empty source gives an empty collection, and a null source
            // throws in the foreach.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr source in sourceList)
            {
                // Reset to null on each pass so ConvertItem allocates a fresh object; handing it a
                // non-null object left over from an earlier pass would overwrite that object and
                // add the same instance again.
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest = null;
                // Entries rejected by IsEnableSendMode are dropped, so the result can be shorter
                // than the source.
                if (IsEnableSendMode(source))
                {
                    retList.Add(ConvertItem(source, ref dest));
                }
            }

            return retList;
        }


        /// <summary>
        /// 指定した<see cref="DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection"/>を
        /// 一部変更して移動します。
        /// </summary>
        /// <param name="sourceList">変更する<see cref="DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection"/></param>
        /// <param name="destList">移動先の<see cref="DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection"/></param>
        /// <param name="intStartIndex">移動するリストのインデックスを指定します</param>
        /// <returns>変更数</returns>
        public static int MoveCollection(
         DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection sourceList,
         ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection destList,
         int intStartIndex
       )
        {
            // intIndexes holds the destination slots flagged Modified or Deleted, and
            // intIndexesIndex counts them. intChangeCount counts the slots already overwritten,
            // which also makes it the position in intIndexes of the next slot to use.
            int[] intIndexes = null;
            int intIndexesIndex = 0;
            int intChangeCount = 0;

            // Nothing is done when intStartIndex is past the last index; with intStartIndex equal
            // to Count - 1 only that last entry is looked at.
            if (intStartIndex <= destList.Count - 1)
            {
                // 変更が必要なアドレス帳のインデックスを取得
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    // Only Modified and Deleted entries become targets; entries with any other
                    // flag are passed over and left untouched.
                    switch (destList[i].EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            int[] intIndexesBuff = intIndexes;
                            // The array grows by one on each hit and the earlier indexes are
                            // copied across. After two hits the old buffer holds 2 entries and the
                            // new array has 3, so Math.Min(3, 2) copies both before the new index
                            // goes into the last place.
                            intIndexes = new int[intIndexesIndex + 1];
                            if (intIndexesBuff != null)
                            {
                                Array.Copy(intIndexesBuff, intIndexes, Math.Min(intIndexesIndex + 1, intIndexesBuff.Length));
                            }
                            intIndexes[intIndexesIndex] = i;
                            intIndexesIndex = intIndexesIndex + 1;
                            break;
                    }
                }

                // With no target slots the source is not read at all and 0 is returned.
                if (intIndexesIndex > 0)
                {
                    // 変更されたアドレス帳を抽出してアドレス帳を更新する
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr sourceAbbr in sourceList)
                    {
                        // Only Registered or Appended source entries whose send mode is allowed
                        // are written, one per target slot, in the order the slots were found.
                        // Example: destination flags Registered, Modified, Deleted, Modified with
                        // intStartIndex 1 give slots 1, 2 and 3. Two qualifying source entries
                        // then overwrite slots 1 and 2, slot 3 keeps its old content, and the
                        // method returns 2.
                        switch (sourceAbbr.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended:
                                if (intChangeCount < intIndexesIndex && IsEnableSendMode(sourceAbbr))
                                {
                                    // Writing stops once intChangeCount reaches intIndexesIndex;
                                    // qualifying source entries beyond the collected slots are
                                    // skipped.
                                    DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr destAbbr = destList[intIndexes[intChangeCount]];
                                    // destAbbr is not null here, so ConvertItem updates the
                                    // existing destination object in place and the list slot keeps
                                    // the same instance.
                                    ConvertItem(sourceAbbr, ref destAbbr);
                                    intChangeCount++;
                                }
                                break;
                        }
                    }
                }
            }
            return intChangeCount;
        }

        /// <summary>
        /// 指定のAbbrがアドレス帳からアドレスを使用できる送信モードかを判定します
        /// </summary>
        /// <param name="source"></param>
        private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr source)
        {
            // Group, fax and Ifax entries are rejected; every other value, including any not
            // listed here, is accepted.
            switch (source.WhatIsMySendMode())
            {
                case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.SendModeType.GroupAbbr:
                case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.SendModeType.Fax:
                case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.SendModeType.Ifax:
                    return false;
            }
            return true;
        }

        /// <summary>
        /// V6x.x CAbbr --> V7.19 CAbbr
        /// </summary>
        /// <param name="source">変換対象のCAbbr</param>
        /// <param name="dest">変換先のCAbbr</param>
        /// <returns>変換されたCAbbr</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr dest)
        {
            // A null dest gets a new object, which is also written back through ref. A non-null
            // dest is updated in place, so anyone already holding that object sees the new values.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr();
            }

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is replaced by a new object rather than updated. UseReferLicence and
            // ReferGroupNo get fixed strings, and only ReferPossibleLevel comes from the source,
            // which must have a ReferLicence or this read throws.
            dest.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

            // address.sendConfiguration
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CSendConfiguration sendConfiguration = dest.SendConfiguration;
            sendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
            // address.sendConfiguration.notificationMode
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CNotificationMode notificationMode = sendConfiguration.NotificationMode;
            notificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            notificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            // address.sendConfiguration.emailInfo
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CEmailInfo emailInfo = sendConfiguration.EmailInfo;
            emailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            emailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            sendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // address.sendConfiguration.addressInfo
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CAddressInfo addressInfo = sendConfiguration.AddressInfo;
            // SendMode is copied as a raw value; in CreateCollection and MoveCollection the entry
            // has already passed IsEnableSendMode before this copy.
            addressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            addressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CFtpServerMode ftpMode = addressInfo.FtpServerMode;
            ftpMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            ftpMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            ftpMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            ftpMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address; ;
            ftpMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            ftpMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            ftpMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            ftpMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CSmbMode smbMode = addressInfo.SmbMode;
            smbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            smbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            smbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            smbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CBoxMode boxMode = addressInfo.BoxMode;
            boxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            boxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            addressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            addressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            addressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CIPAddressFaxMode ipAddressFaxMode = addressInfo.IPAddressFaxMode;
            ipAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            ipAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CWebDavMode webMode = addressInfo.WebDavMode;
            webMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            webMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            webMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            webMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            webMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            webMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            webMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            // Address and group numbers inside the send target are copied as plain values; nothing
            // here checks that they match entries in the converted collections.
            addressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            addressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            addressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            addressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            addressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            addressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            addressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            // address.faxConfiguration
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CFaxConfiguration faxConfiguration = dest.FaxConfiguration;
            // address.faxConfiguration.networkFaxMode
            faxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            // address.faxConfiguration.faxCommonMode
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CFaxCommonMode faxCommonMode = faxConfiguration.FaxCommonMode;
            faxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CCommLine commLine = faxCommonMode.CommLine;
            commLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            commLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            faxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            faxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            faxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CInOutSide inOutSide = faxCommonMode.InOutSide;
            inOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            inOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            faxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            faxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
            // address.faxConfiguration.faxSendMode
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CFaxSendMode faxSendMode = faxConfiguration.FaxSendMode;
            faxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            faxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            faxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            faxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            faxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            // Timer and its time value are nested two levels down; Hour and Minute are copied as
            // given, with no range check.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CTimer timer = faxSendMode.Timer;
            timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CTimeAccessValue timeAccessValue = timer.TimeAccessValue;
            timeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            timeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            faxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            faxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
            // address.faxConfiguration.ifaxMode
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CCapability capability = faxConfiguration.IfaxMode.Capability;
            capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CResolutionCapability resolutionCapability = capability.ResolutionCapability;
            // Only the five resolution values pass through ChengeBoolean, because the source holds
            // them as strings while the target uses bools; an empty string becomes false.
            resolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            resolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            resolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            resolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            resolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CPaperCapability paperCapability = capability.PaperCapability;
            // Paper and compression flags are copied directly, without the string conversion used
            // for the resolution values just above.
            paperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            paperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            paperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CCompression compression = capability.Compression;
            compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            // EditFlag is set last, through CCommon.GetEditFlag, which turns the V6.5 flag type
            // into the V7.19 flag type.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V65toV719.Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

        /// <summary>
        /// bool変換
        /// </summary>
        /// <param name="strParam"></param>
        /// <returns></returns>
        private static bool ChengeBoolean(string strParam)
        {
            // Empty text gives false without parsing. Other text goes to Convert.ToBoolean, which
            // accepts True or False in any letter case with surrounding white space and returns
            // false for null. It throws FormatException for anything else, such as "1".
            if (strParam == "")
            {
                return false;
            }
            else
            {
                return System.Convert.ToBoolean(strParam);
            }
        }
        #endregion

        #region CollectionBase変換

        /// <summary>
        /// CAbbrCollectionを変換して返します。
        /// </summary>
        /// <param name="sourceList">相手先</param>
        /// <returns>コピー作成物</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, no entry is filtered by send mode, so group, fax and Ifax
            // entries are converted too; order is kept.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection result = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr sourceAbbr in sourceList)
            {
                result.Add(Convert(sourceAbbr));
            }

            return result;
        }

        /// <summary>
        /// アドレス帳を変換します。
        /// </summary>
        /// <param name="source">変換元のアドレス帳</param>
        /// <returns>変換後のアドレス帳</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr retAbbr = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr();
            // SetDefault(true) runs before the transfer, so any member the transfer does not set
            // keeps its default.
            retAbbr.SetDefault(true);
            object transferTarget = retAbbr;
            // Values are moved by reflection with PropToField instead of the explicit copy in
            // ConvertItem; transferTarget only hands retAbbr to Transfer, and retAbbr is what gets
            // returned.
            DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.CTransferByReflection.Transfer(source, ref transferTarget, CTransferByReflection.CopyMethod.PropToField);

            // EditFlag is assigned after the transfer, so the mapped flag replaces anything the
            // transfer put there.
            retAbbr.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V65toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            return retAbbr;
        }
        #endregion
    }
}
