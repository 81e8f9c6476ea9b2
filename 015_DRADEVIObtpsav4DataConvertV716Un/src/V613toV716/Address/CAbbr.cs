/*
 * Converts address-book abbreviation entries from the V613 object model to the V716 one.
 * CreateCollection builds a new list from the entries whose send mode passes IsEnableSendMode,
 * while the Convert overloads convert every entry through a reflection copy. ConvertItem is the
 * explicit field-by-field copy that both CreateCollection and MoveCollection use. MoveCollection
 * writes into an existing V716 list instead, overwriting the rows flagged Deleted or Modified with
 * qualifying source rows in order. Each path sets the entry's mapped edit flag as its last step.
 */
using DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V613toV716.Address
{
    public class CAbbr
    {
        /// <summary>
        /// Entries whose send mode is WebDav or NotRegistered are dropped, so the result can be
        /// shorter than sourceList. Kept entries stay in source order, and an empty source gives an
        /// empty collection.
        /// </summary>
        public static DataObjectV716.Device.Address.CAbbrCollection CreateCollection(DataObjectV613.Device.Address.CAbbrCollection sourceList)
        {
            DataObjectV716.Device.Address.CAbbrCollection objCol = new DataObjectV716.Device.Address.CAbbrCollection();
            foreach (DataObjectV613.Device.Address.CAbbr objSrc in sourceList)
            {
                // Null, so ConvertItem allocates a new V716 entry for each source entry.
                DataObjectV716.Device.Address.CAbbr objDest = null;
                if (IsEnableSendMode(objSrc))
                {
                    // ConvertItem returns the same object it assigned to objDest, and that object
                    // is what gets added.
                    objCol.Add (ConvertItem(objSrc, ref objDest));
                }
            }
            return objCol;
        }

        /// <summary>
        /// DataObjectV613.Device.Address.CAbbrCollectionからDataObjectV716.Device.Address.CAbbrCollectionに変更ニーズの項目を移動する
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <returns></returns>
        public static int MoveCollection(DataObjectV613.Device.Address.CAbbrCollection sourceList, ref DataObjectV716.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // Overwrites, in destList order from intStartIndex, each row flagged Deleted or
            // Modified with the next source row flagged Registered, Appended or Modified whose
            // send mode passes IsEnableSendMode. Returns how many rows were overwritten. Example:
            // destList has 5 rows, intStartIndex is 1, and rows 1 and 3 are Modified and Deleted,
            // so arrTgtIdx becomes {1, 3}. With three qualifying source rows, the first two
            // overwrite rows 1 and 3, the third is skipped, and 2 is returned.
            int[] arrTgtIdx = null;     // CAbbrCollection内で変更のあるIndex
            int intTgtCount = 0;        // 変更のある個数
            // j counts target rows filled so far and is also the return value, so it stays 0 when
            // there is no target row or no qualifying source row.
            int i, j = 0;

            // DataObjectV613.Device.Address.CAbbrCollectionからDataObjectV716.Device.Address.CAbbrCollectionに変更ニーズの項目のEditFlagと同じ要素のIndexを抽出する。
            if (intStartIndex >= destList.Count)
            {
                // There is nothing to overwrite when the start index is at or past the end, which
                // includes an empty destList.
                return 0;
            }

            // CAbbrCollectionの要素数ループ
            for (i = intStartIndex; i <= destList.Count - 1; i++)
            {
                // Only Deleted and Modified rows become targets; rows in any other state are left
                // untouched.
                switch (destList[i].EditFlag)
                {
                    case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    case DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Modified:
                        {
                            // Array.Resize allocates the array on the first hit, while arrTgtIdx
                            // is still null, then grows it by one element per target row.
                            System.Array.Resize(ref arrTgtIdx, intTgtCount + 1);
                            arrTgtIdx[intTgtCount] = i;
                            intTgtCount++;
                        }
                        break;
                }
            }

            // CAbbrCollectionの変更があった行をDataObjectV716.Device.Address.CAbbrCollectionに書き写す
            if (intTgtCount > 0)
            {
                // DataObjectV613.Device.Address.CAbbrCollection要素ループ
                for (i = 0; i < sourceList.Count; i++)
                {
                    // Source rows in any other edit state, such as Deleted, are never copied into
                    // destList and do not use up a target row.
                    switch (sourceList[i].EditFlag)
                    {
                        case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered:
                        case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified :
                            {
                                // The j < intTgtCount test stops writing once every collected
                                // target row is filled, so later qualifying source rows are
                                // ignored.
                                if (IsEnableSendMode(sourceList[i]) && j < intTgtCount)
                                {
                                    // 変更があった行に書き込む
                                    DataObjectV716.Device.Address.CAbbr objDest = destList[arrTgtIdx[j]];
                                    // ConvertItem writes through the ref into the existing
                                    // destList entry, so the entry keeps its position while its
                                    // fields and EditFlag are replaced from the source.
                                    ConvertItem(sourceList[i], ref objDest);
                                    j++;
                                }
                            }
                            break;

                    }
                }
            }

            // Never more than intTgtCount, because j only advances while it is below that count.
            return j;
        }
		
		/// <summary>
		/// Returns false when the entry's send mode is WebDav or NotRegistered and true for any
		/// other mode. This keeps such entries out of both CreateCollection and MoveCollection.
		/// </summary>
		private static bool IsEnableSendMode(DataObjectV613.Device.Address.CAbbr source)
		{
            DataObjectV613.Device.Common.CEnumDefine.SendModeType sendModeType = source.WhatIsMySendMode();
            if (sendModeType == DataObjectV613.Device.Common.CEnumDefine.SendModeType.WebDav ||
                sendModeType == DataObjectV613.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                sendModeType == DataObjectV613.Device.Common.CEnumDefine.SendModeType.NotRegistered)
			{
				return false;
			}
			else
			{
				return true;
			}
		}
		
        /// <summary>
        /// DataObjectV613.Device.Address.CAbbrからDataObjectV716.Device.Address.CAbbrに値をコピーする
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DataObjectV716.Device.Address.CAbbr ConvertItem(DataObjectV613.Device.Address.CAbbr source, ref DataObjectV716.Device.Address.CAbbr dest)
        {
			// A null dest gets a new entry. A non-null dest, as passed by MoveCollection, is
			// updated in place and also returned.
			if(dest == null)
			{
				dest = new DataObjectV716.Device.Address.CAbbr();
			}
			

            dest.AbbrNo = source.AbbrNo;
            dest.Name = source.Name;
            dest.SearchKey = source.SearchKey;
            dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
            #region ReferLicence
            // ReferLicence is replaced on every call. Its usage is fixed to "Level" and its group
            // number to "0", and only ReferPossibleLevel comes from the source.
            dest.ReferLicence = new DataObjectV716.Device.Address.Parameter.CReferLicence();
            dest.ReferLicence.UseReferLicence = "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";
            #endregion ReferLicence
            #region AddressDest
            // sourceの内容を書き込む
            DataObjectV716.Device.Address.Parameter.CSendConfiguration srcSendConfig = dest.SendConfiguration;
            srcSendConfig.SendGroup = source.SendConfiguration.SendGroup;
            // Notification
            DataObjectV716.Device.Address.Parameter.CNotificationMode srcNotificationMode = srcSendConfig.NotificationMode;
            srcNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            srcNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            // EmailInfo
            DataObjectV716.Device.Address.Parameter.CEmailInfo srcEmailInfo = srcSendConfig.EmailInfo;
            srcEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            srcEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            // AddressType
            srcSendConfig.TargetAddressType = source.SendConfiguration.TargetAddressType;
            // AddressInfo
            DataObjectV716.Device.Address.Parameter.CAddressInfo srcAddressInfo= srcSendConfig.AddressInfo;
            // Every send mode's settings are copied below regardless of which SendMode is set, so
            // modes that are not in use still carry their source values.
            srcAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            srcAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
            // Ftp
            DataObjectV716.Device.Address.Parameter.CFtpServerMode srcFtpServerMode = srcAddressInfo.FtpServerMode;
            srcFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            srcFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            srcFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            srcFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            srcFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            srcFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            srcFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
            srcFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
            // Smb
            DataObjectV716.Device.Address.Parameter.CSmbMode srcSmbMode = srcAddressInfo.SmbMode;
            srcSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            srcSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            srcSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            srcSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
            // Box
            DataObjectV716.Device.Address.Parameter.CBoxMode srcBoxMode = srcAddressInfo.BoxMode;
            srcBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            srcBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
            // Fax
            srcAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
            // Ifax
            srcAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
            // SipFax
            srcAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
            // IP-Fax
            DataObjectV716.Device.Address.Parameter.CIPAddressFaxMode srcIPAddressFaxMode = srcAddressInfo.IPAddressFaxMode;
            srcIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            srcIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
            // WebDav
            DataObjectV716.Device.Address.Parameter.CWebDavMode srcWebDavMode = srcAddressInfo.WebDavMode;
            srcWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            srcWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            srcWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            srcWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            srcWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            srcWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            srcWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
            // AddressInfo
            srcAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            srcAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
            // SMIME
            srcAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            srcAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            srcAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            srcAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

            srcAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
            #endregion AddressDest
            #region FaxSetting
            // The same pattern applies to fax settings: srcFaxConfiguration and the locals below
            // are dest's objects, filled from source.FaxConfiguration.
            DataObjectV716.Device.Address.Parameter.CFaxConfiguration srcFaxConfiguration = dest.FaxConfiguration;
            #region NetworkFaxMode
            srcFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
            #endregion NetworkFaxMode
            #region FaxCommonMode
            DataObjectV716.Device.Address.Parameter.CFaxCommonMode srcFaxCommonMode = srcFaxConfiguration.FaxCommonMode;
            srcFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
            DataObjectV716.Device.Address.Parameter.CCommLine srcCommLine = srcFaxCommonMode.CommLine;
            srcCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            srcCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
            srcFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            srcFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            srcFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            DataObjectV716.Device.Address.Parameter.CInOutSide srcInOutSide = srcFaxCommonMode.InOutSide;
            srcInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            srcInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
            srcFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            srcFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            #endregion FaxCommonMode
            #region FaxSendMode
            DataObjectV716.Device.Address.Parameter.CFaxSendMode srcFaxSendMode = srcFaxConfiguration.FaxSendMode;
            srcFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            srcFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            srcFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            srcFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            srcFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
            // The timer's enable flag, hour and minute are copied as they are, with no range check
            // on the time values.
            DataObjectV716.Device.Address.Parameter.CTimer srcTimer = srcFaxSendMode.Timer;
            srcTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
            DataObjectV716.Device.Address.Parameter.CTimeAccessValue srcTimeAccessValue = srcTimer.TimeAccessValue;
            srcTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            srcTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
            srcFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            srcFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD; 
            #endregion FaxSendMode
            #region IFaxMode
            DataObjectV716.Device.Address.Parameter.CCapability srcCapability = srcFaxConfiguration.IfaxMode.Capability;
            srcCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
            DataObjectV716.Device.Address.Parameter.CResolutionCapability srcResolutionCapability = srcCapability.ResolutionCapability;
            // The V613 resolution flags are strings, so each one goes through ChengeBoolean; for
            // example "True" becomes true and "" becomes false.
            srcResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            srcResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            srcResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            srcResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            srcResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
            DataObjectV716.Device.Address.Parameter.CPaperCapability srcPaperCapability = srcCapability.PaperCapability;
            // The paper and compression flags are copied directly, with no string conversion,
            // unlike the resolution flags above.
            srcPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            srcPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            srcPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
            DataObjectV716.Device.Address.Parameter.CCompression srcCompression = srcCapability.Compression;
            srcCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            srcCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            srcCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            srcCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
            #endregion IFaxMode
            #endregion FaxSetting
            // The V613 and V716 EEditFlag enums are distinct types, so the flag is mapped through
            // CCommon.GetEditFlag rather than assigned directly.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        /// <summary>
        /// An empty string yields false. Any other value goes to Convert.ToBoolean, which accepts
        /// "True" or "False" in any letter case, returns false for null, and throws FormatException
        /// for text such as "1" or "yes".
        /// </summary>
        private static bool ChengeBoolean(string strParam)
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
        /// Unlike CreateCollection, this converts every entry with no send-mode filter, and it uses
        /// the reflection-based Convert below rather than ConvertItem.
        /// </summary>
        public static DataObjectV716.Device.Address.CAbbrCollection Convert(DataObjectV613.Device.Address.CAbbrCollection sourceList)
        {
            DataObjectV716.Device.Address.CAbbrCollection objDestList = new DataObjectV716.Device.Address.CAbbrCollection();
            foreach (DataObjectV613.Device.Address.CAbbr objSrc in sourceList)
            {
                objDestList.Add(Convert(objSrc));
            }
            return objDestList;
        }

        public static DataObjectV716.Device.Address.CAbbr Convert(DataObjectV613.Device.Address.CAbbr source)
        {
            DataObjectV716.Device.Address.CAbbr objDest = new DataObjectV716.Device.Address.CAbbr();
            // Defaults are set first, so any V716 member the transfer does not fill keeps its
            // default value.
            objDest.SetDefault(true);
            object objTarget = objDest;
            // Transfer's ref parameter is typed object, so objDest is passed through the object
            // variable objTarget; the method still returns objDest itself.
            CTransferByReflection.Transfer(source, ref objTarget, CTransferByReflection.CopyMethod.PropToField);
            // Assigned after the transfer, so the mapped flag overrides whatever the transfer put
            // into EditFlag.
            objDest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return objDest;
        }
    }
}
