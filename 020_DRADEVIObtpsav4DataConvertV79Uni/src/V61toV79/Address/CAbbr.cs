/*
 * Converts V61 address entries (CAbbr) into their V79 form, either as a new collection or by
 * overwriting entries already in a V79 collection. CreateCollection and MoveCollection both skip
 * entries whose send mode is NotRegistered. Both copy each kept entry with ConvertItem, a
 * hand-written field-by-field mapping that also rebuilds the licence reference and turns string
 * resolution flags into booleans. Convert keeps every entry and instead copies by reflection onto
 * defaulted objects. In every path the edit flag is set on its own through CCommon.GetEditFlag.
 */
using System;
using V61 = DRADEVIO.bt.psa.v4.DataObjectV61;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V61toV79.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V61toV79.Address
{
	public class CAbbr
	{
		/// <summary>
		/// Builds a fresh V79 collection that holds, in source order, only the entries that pass
		/// IsEnableSendMode; an empty source gives an empty collection.
		/// </summary>
		public static V79.Device.Address.CAbbrCollection CreateCollection(V61.Device.Address.CAbbrCollection sourceList)
		{
            V79.Device.Address.CAbbrCollection destList = new V79.Device.Address.CAbbrCollection();

            foreach (V61.Device.Address.CAbbr source in sourceList)
            {
                // Reset to null on each pass so ConvertItem allocates a new object for each entry;
                // sharing one variable across passes would make every added item the same object.
                V79.Device.Address.CAbbr tempitem = null;
                if (IsEnableSendMode(source))
                {
                    destList.Add(ConvertItem(source, ref tempitem));
                }
            }
            return destList;
        }

        /// <summary>
        /// Writes converted source entries into existing V79 entries in place and returns how many
        /// were written. The targets are the destination slots from intStartIndex onward whose flag
        /// is Modified or Appended. They are filled in order by source entries that are Modified,
        /// Appended or Registered and pass IsEnableSendMode. Example: destination flags
        /// [Registered, Registered, Modified, Registered, Appended] with intStartIndex 2 give idx
        /// [2, 4]. Source flags [Deleted, Registered, Appended, Modified] then fill slot 2 from the
        /// second entry and slot 4 from the third, the loop stops, and 2 is returned.
        /// </summary>
        public static int MoveCollection(V61.Device.Address.CAbbrCollection sourceList, ref V79.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Indices of destination slots that may be overwritten; this stays null when no slot
            // qualifies, and the intIndex check below guards that case.
            int[] idx = null;
            int intIndex = 0;
            int intCopyCount = 0;

            V79.Device.Address.CAbbrCollection destListTemp = destList;
            // A start index at or past the end of the list leaves every entry untouched and
            // returns 0.
            if (intStartIndex <= destListTemp.Count - 1)
            {
                // 情報の更新操作以外は行わない
                for (int i = intStartIndex; i <= destListTemp.Count - 1; i++)
                {
                    if (destListTemp[i].EditFlag == V79.Device.Common.CEnumDefine.EEditFlag.Modified || destListTemp[i].EditFlag == V79.Device.Common.CEnumDefine.EEditFlag.Appended)
                    {
                        // Grows the array by one slot for each match; Array.Resize creates the
                        // array when idx is still null.
                        Array.Resize<int>(ref idx, intIndex + 1);
                        idx[intIndex] = i;
                        intIndex++;
                    }
                }

                // 移行元が編集なしの場合は、処理は行わない
                // ここで走らせると不必要なEditFlag変更が発生してしまう
                if (intIndex > 0)
                {
                    foreach (V61.Device.Address.CAbbr source in sourceList)
                    {
                        // Stops once every collected slot has been filled, so any further source
                        // entries are ignored.
                        if (intCopyCount >= intIndex)
                        {
                            break;
                        }
                        switch (source.EditFlag)
                        {
                            case V61.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case V61.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case V61.Device.Common.CEnumDefine.EEditFlag.Registered:
                                if (IsEnableSendMode(source))
                                {
                                    // destTemp is not null here because its EditFlag was read
                                    // above, so ConvertItem fills this existing object and the
                                    // list sees the change without anything being stored back.
                                    V79.Device.Address.CAbbr destTemp = destListTemp[idx[intCopyCount]];
                                    ConvertItem(source, ref destTemp);
                                    intCopyCount++;
                                }
                                break;
                            // Deleted and any other flag neither fill a slot nor advance
                            // intCopyCount.
                            case V61.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            default:
                                break;
                        }
                    }

                }
            }
            return intCopyCount;
        }
        /// <summary>
        /// Returns false only when the send mode reported by WhatIsMySendMode is NotRegistered;
        /// every other mode keeps the entry.
        /// </summary>
        private static bool IsEnableSendMode(V61.Device.Address.CAbbr source)
        {
            V61.Device.Common.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();
                // サーバー宛先から監査を移行しないように修正
                if (sendMode == V61.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                    sendMode == V61.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                    sendMode == V61.Device.Common.CEnumDefine.SendModeType.NotRegistered)
                {
                    return false;
                }
                else
                {
                    return true;
                }
        }

        /// <summary>
        /// Copies a V61 entry into dest field by field and returns dest; when dest is null, a new
        /// V79 entry is created and also handed back through the ref. Nested objects such as
        /// SendConfiguration, AddressInfo and FaxConfiguration are read from the destination and
        /// written into, not created, so they must already exist. Only ReferLicence is replaced
        /// with a new object.
        /// </summary>
        public static V79.Device.Address.CAbbr ConvertItem(V61.Device.Address.CAbbr source, ref V79.Device.Address.CAbbr dest)
        {
            if (dest == null)
            {
                dest = new V79.Device.Address.CAbbr();
            }
            V79.Device.Address.CAbbr temp = dest;

            temp.AbbrNo = source.AbbrNo;
            temp.Name = source.Name;
            temp.SearchKey = source.SearchKey;
            temp.IsWellUse = source.IsWellUse;
            temp.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // A new object drops whatever licence reference the destination held, so old values
            // never carry over when an existing entry is overwritten.
            temp.ReferLicence = new CReferLicence();
            // V61から移行した場合
            // V61以前はこの項目はサーバー側の参照のみを行っており
            // ラベルデータm_usLicenceLevelはサーバーにしか存在しないため
            temp.ReferLicence.UseReferLicence = "Level";
            temp.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            // The group number is fixed at "0" and not taken from the source; of the three licence
            // fields, only ReferPossibleLevel comes from V61.
            temp.ReferLicence.ReferGroupNo = "0";

            CSendConfiguration tempSendConfiguration = temp.SendConfiguration;
            tempSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            CNotificationMode tempNotificationMode = tempSendConfiguration.NotificationMode;
            tempNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            tempNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            CEmailInfo tempEmailInfo = tempSendConfiguration.EmailInfo;
            tempEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            tempEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            tempSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // Address
            CAddressInfo tempAddress = tempSendConfiguration.AddressInfo;
            tempAddress.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            tempAddress.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // FTP
            CFtpServerMode tempFtpServerMode = tempAddress.FtpServerMode;
            tempFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            tempFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            tempFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            tempFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            tempFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            tempFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            tempFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            tempFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            // SMB
            CSmbMode tempSmbMode = tempAddress.SmbMode;
            tempSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            tempSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            tempSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            tempSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            // BOX
            CBoxMode tempBoxMode = tempAddress.BoxMode;
            tempBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            tempBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            // FAX
            CFaxMode tempFaxMode = tempAddress.FaxMode;
            tempFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            // IP_FAX
            CIfaxMode tempIfaxMode = tempAddress.IfaxMode;
            tempIfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            // SIPFAX
            CSipFaxMode tempSipFaxMode = tempAddress.SipFaxMode;
            tempSipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            // IP_ADDRESS_FAX
            CIPAddressFaxMode tempIPAddressFaxMode = tempAddress.IPAddressFaxMode;
            tempIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            tempIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            // WEBDAV
            CWebDavMode tempWebDavMode = tempAddress.WebDavMode;
            tempWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            tempWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            tempWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            tempWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            tempWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            tempWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            tempWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            tempAddress.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;

            tempAddress.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            tempAddress.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            tempAddress.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            tempAddress.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            tempAddress.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

			// SmimeData
			tempAddress.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;


            // FAX
            CFaxConfiguration tempFax = temp.FaxConfiguration;

            // NetworkFax
            tempFax.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            // FaxCommonMode
            CFaxCommonMode tempFaxCommonMode = tempFax.FaxCommonMode;
            tempFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            CCommLine tempCommLine = tempFaxCommonMode.CommLine;
            tempCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            tempCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            tempFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            tempFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            tempFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            CInOutSide tempInOutSide = tempFaxCommonMode.InOutSide;
            tempInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            tempInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            tempFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            tempFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            // FaxSendMode
            CFaxSendMode tempFaxSendMode = tempFax.FaxSendMode;
            tempFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            tempFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            tempFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            tempFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            tempFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            CTimer tempTimer = tempFaxSendMode.Timer;
            tempTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            CTimeAccessValue tempTimeAccessValue = tempTimer.TimeAccessValue;
            tempTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            tempTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            tempFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            tempFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            // IFAXモードの解像度は、文字列からBooleanに変換する。
            CCapability tempIFaxCapability = tempFax.IfaxMode.Capability;
            tempIFaxCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            CResolutionCapability tempResolutionCapability = tempIFaxCapability.ResolutionCapability;
            // Each V61 resolution flag is a string; ChengeBoolean turns "" into false and parses
            // anything else, so "True" becomes true.
            tempResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            tempResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            tempResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            tempResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            tempResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            CPaperCapability tempPaperCapability = tempIFaxCapability.PaperCapability;
            tempPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            tempPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            tempPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            CCompression tempCompression = tempIFaxCapability.Compression;
            tempCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            tempCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            tempCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            tempCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // 編集フラグを変換元からコピーする
            temp.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // temp and dest are the same object, so returning dest returns the filled entry.
            return dest;
        }
        /// <summary>
        /// The empty-string check comes first because Convert.ToBoolean throws FormatException on
        /// it. Otherwise parsing follows Convert.ToBoolean: "True" or "False" in any letter case,
        /// with surrounding whitespace allowed; null gives false, and any other text throws
        /// FormatException.
        /// </summary>
        private static Boolean ChengeBoolean(string strParam)
        {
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
        /// V61からV79へのCAbbrCollectionの変換
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static V79.Device.Address.CAbbrCollection Convert(V61.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, this keeps every source entry whatever its send mode and
            // uses the reflection-based item Convert.
            V79.Device.Address.CAbbrCollection destList = new V79.Device.Address.CAbbrCollection();

            foreach (V61.Device.Address.CAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }
        /// <summary>
        /// Starts from a defaulted V79 entry so that members the reflection copy does not reach
        /// keep their defaults, then copies source properties onto destination fields.
        /// </summary>
        public static V79.Device.Address.CAbbr Convert(V61.Device.Address.CAbbr source)
        {
            V79.Device.Address.CAbbr dest = new V79.Device.Address.CAbbr();
            dest.SetDefault(true);
            object _temp = (object)dest;
            // dest is returned, not _temp, so the result relies on Transfer filling the object
            // _temp points to rather than replacing it.
            CTransferByReflection.Transfer(source, ref _temp, CTransferByReflection.CopyMethod.PropToField);

            // EditFlagはリフレクションをコピーできないため、別途適切なコピーをする
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
