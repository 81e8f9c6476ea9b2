/*
 * Converts V611 destination entries into V711 ones. CreateCollection and MoveCollection both
 * filter sources through IsEnableSendMode and map fields with ConvertItem. The first builds a new
 * list of fresh entries, and the second writes into existing destination slots flagged Modified or
 * Deleted. The two Convert overloads take a different path, starting from a SetDefault(true)
 * object, copying by reflection and applying no send-mode filter. Every path ends by setting
 * EditFlag through CCommon.GetEditFlag.
 */
using System;
using System.Linq;
using System.Text;
using PC = DRADEVIO.bt.psa.v4.DataObjectV611;
using P11 = DRADEVIO.bt.psa.v4.DataObjectV711;
using EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag;
using SendModeType = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.SendModeType;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V611toV711.Address
{
	/// <summary>宛先マスタクラス</summary>
	public class CAbbr
	{
        /// <summary>宛先マスタコレクション生成</summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <returns></returns>
        public static P11.Device.Address.CAbbrCollection CreateCollection(PC.Device.Address.CAbbrCollection sourceList)
        {
            // Entries are appended in source order, so the result can be shorter than sourceList
            // but is never reordered; a null sourceList throws at the foreach.
            P11.Device.Address.CAbbrCollection retList = new P11.Device.Address.CAbbrCollection();

            foreach (PC.Device.Address.CAbbr source in sourceList)
            {
                // Reset to null on every pass, so ConvertItem allocates a new object each time
                // instead of overwriting the previous entry.
                P11.Device.Address.CAbbr iDest = null;     // ＩＦ指定なし
                // Entries whose send mode is NotRegistered, None or GroupAbbr are dropped without
                // conversion.
                if (IsEnableSendMode(source))
                {
                    retList.Add(CAbbr.ConvertItem(source, ref iDest));
                }
            }

            return retList;
        }

		/// <summary>宛先マスタ変換</summary>
		/// <param name="sourceList">変換元リスト</param>
		/// <param name="destList">変換済みリスト参照渡し</param>
		/// <param name="intStartIndex">変換済みリストのスタート番号</param>
		/// <returns></returns>
        public static int MoveCollection(PC.Device.Address.CAbbrCollection sourceList, ref P11.Device.Address.CAbbrCollection destList, int intStartIndex)
		{
			// Fills existing destination slots rather than adding new ones. It first records, from
			// intStartIndex to the end, the indices of entries flagged Modified or Deleted, then
			// pours usable Registered or Appended sources into those slots in order and returns
			// how many were filled. Example: dest flags Registered, Modified, Registered, Deleted,
			// Modified with start 2 give slots [3, 4]. Usable sources Appended, Deleted,
			// Registered, Registered then fill slot 3 from the first and slot 4 from the third,
			// skip the fourth, and return 2.
			bool boolOK = false;                    
            
            int[] cntList = null;   
            int cntEditIndex = 0;
			int moveCount = 0;
            
            // dest aliases destList, and destList itself is never reassigned, so the caller sees
            // the changes through the objects the list already holds.
            P11.Device.Address.CAbbrCollection dest = destList;

			// 変換先のリストの最大Ｉｎｄｅｘを超えていないか
			if (intStartIndex <= dest.Count - 1 )
            {
                boolOK = true;
            }
               
            // boolOK stays false when intStartIndex is past the last element, which includes any
            // empty dest; then no slot is touched and 0 is returned.
            if (boolOK)
            {
                // The scan covers only intStartIndex to the end, so slots before the start are
                // never candidates.
                for (int i = intStartIndex; i <= dest.Count - 1; ++i)
                {
                    switch (dest[i].EditFlag)
                    {
                        case P11.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case P11.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            //宛先リストの変更(2)、削除(4)のインデックスのみ配列に登録する。
                            int[] work = cntList;
                            // The array grows by one per hit and the earlier indices are copied
                            // across, so cntList holds the matching indices in ascending order and
                            // cntEditIndex is its length.
                            cntList = new int[cntEditIndex + 1];
                            // work.Length equals cntEditIndex here, so Math.Min picks work.Length
                            // and the copy fills every element except the new last one.
                            if (work != null) { Array.Copy(work, cntList, Math.Min(cntEditIndex + 1, work.Length)); }
                            cntList[cntEditIndex] = i;
                            cntEditIndex++;
                            break;
                        default:
                            //処理なし
                            break;
                    }
                }

                //2or4があれば、該当データのみ変換し、変換先のリストを反映する
                if (cntEditIndex > 0)
                {
                    // Sources are consumed in list order, and each usable one takes the next
                    // recorded slot.
                    foreach (PC.Device.Address.CAbbr source in sourceList)
                    {
                        switch (source.EditFlag)
                        {
                            case EEditFlag.Registered:
                            case EEditFlag.Appended:
                                // Sources flagged anything other than Registered or Appended, or
                                // with a send mode IsEnableSendMode rejects, never consume a slot.
                                if (moveCount < cntEditIndex && IsEnableSendMode(source))
                                {
                                    // The target slot is converted in place, so the object already
                                    // in destList is changed rather than replaced. Usable source
                                    // entries beyond the number of collected slots are not merged.
                                    P11.Device.Address.CAbbr editDest = dest[cntList[moveCount]];
                                    // ConvertItem writes into the existing object, so fields it
                                    // does not assign keep the slot's previous values, and the
                                    // slot's Modified or Deleted flag is overwritten by the flag
                                    // derived from the source.
                                    CAbbr.ConvertItem(source,ref editDest);
                                    moveCount++;
                                }
                                break;
                            default:
                                //処理なし
                                break;
                        }
                    }
                }
            }
            
            // The result is the number of slots overwritten, never more than the number of
            // Modified or Deleted slots found.
            return moveCount;
        }

        /// <summary>Abbr用のSendModeできるかどうか調べる処理</summary>
        /// <param name="source">Sourceデータ</param>
        /// <returns>可(true)／不可(false)</returns>
        private static bool IsEnableSendMode(PC.Device.Address.CAbbr source)
        {
            // Only three send modes are rejected; any other value WhatIsMySendMode returns counts
            // as usable.
            SendModeType mode = source.WhatIsMySendMode();

            if (mode == SendModeType.NotRegistered ||
                mode == SendModeType.None ||
                mode == SendModeType.GroupAbbr)
            {
                return false;
            }
            else
            {
                return true;
            }
        }

        /// <summary>アイテム変換</summary>
        /// <param name="source">変換元の×アイテム</param>
        /// <returns></returns>
        public static P11.Device.Address.CAbbr ConvertItem(PC.Device.Address.CAbbr source, ref P11.Device.Address.CAbbr dest)
        {
            // A null dest gets a new object, which the caller also receives through the ref
            // parameter; a non-null dest is overwritten in place and that same reference is
            // returned.
            if (dest == null)
            {
                dest = new P11.Device.Address.CAbbr();
            }

            P11.Device.Address.CAbbr w = dest;

            w.AbbrNo = source.AbbrNo;
            w.Name = source.Name;
            w.SearchKey = source.SearchKey;
            w.IsWellUse = source.IsWellUse;
            w.EnableCommunicationSetting = source.EnableCommunicationSetting;
            // ReferLicence is the only sub-object recreated here. Every other nested object, such
            // as SendConfiguration, AddressInfo, FaxConfiguration and their children, is used as
            // it already stands, so it must exist on both source and dest or a
            // NullReferenceException follows.
            w.ReferLicence = new P11.Device.Address.Parameter.CReferLicence();
            w.ReferLicence.UseReferLicence = "Level";//v3.6.5  V3.0.3-15から固定
            // Only ReferPossibleLevel is carried over from the source licence; the two other
            // licence settings ignore the source.
            w.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            w.ReferLicence.ReferGroupNo = "0";//v3.6.5 V3.0.3-15から固定

            // Because these sub-objects are reused rather than rebuilt, any property this method
            // does not assign keeps the value dest already had; for a freshly created dest, that
            // is the constructor's value.
            P11.Device.Address.Parameter.CSendConfiguration dest_SendConfiguration = w.SendConfiguration;
            PC.Device.Address.Parameter.CSendConfiguration source_SendConfiguration = source.SendConfiguration;

            dest_SendConfiguration.SendGroup = source_SendConfiguration.SendGroup;

            P11.Device.Address.Parameter.CNotificationMode dest_NotificationMode = dest_SendConfiguration.NotificationMode;
            PC.Device.Address.Parameter.CNotificationMode source_NotificationMode = source_SendConfiguration.NotificationMode;
            dest_NotificationMode.IsNotification = source_NotificationMode.IsNotification;
            dest_NotificationMode.EmailMode.ToInfo = source_NotificationMode.EmailMode.ToInfo;

            P11.Device.Address.Parameter.CEmailInfo dest_EmailInfo = dest_SendConfiguration.EmailInfo;
            P11.Device.Address.Parameter.CAddressInfo dest_AddressInfo = dest_SendConfiguration.AddressInfo;
            dest_EmailInfo.SubjectNo = source_SendConfiguration.EmailInfo.SubjectNo;
            dest_EmailInfo.ContentsNo = source_SendConfiguration.EmailInfo.ContentsNo;

            dest_SendConfiguration.TargetAddressType = source_SendConfiguration.TargetAddressType;
            dest_AddressInfo.SendMode = source_SendConfiguration.AddressInfo.SendMode;

            PC.Device.Address.Parameter.CAddressInfo source_AddressInfo = source_SendConfiguration.AddressInfo;

            dest_AddressInfo.EmailMode.ToInfo = source_AddressInfo.EmailMode.ToInfo;

            P11.Device.Address.Parameter.CFtpServerMode dest_FtpServerMode = dest_AddressInfo.FtpServerMode;
            P11.Device.Address.Parameter.CSmbMode dest_SmbMode = dest_AddressInfo.SmbMode;
            P11.Device.Address.Parameter.CBoxMode dest_BoxMode = dest_AddressInfo.BoxMode;
            PC.Device.Address.Parameter.CFtpServerMode source_FtpServerMode = source_AddressInfo.FtpServerMode;
            dest_FtpServerMode.User = source_FtpServerMode.User;
            dest_FtpServerMode.Password = source_FtpServerMode.Password;
            dest_FtpServerMode.Folder = source_FtpServerMode.Folder;
            dest_FtpServerMode.Address = source_FtpServerMode.Address;
            dest_FtpServerMode.PortNo = source_FtpServerMode.PortNo;
            dest_FtpServerMode.IsProxy = source_FtpServerMode.IsProxy;
            dest_FtpServerMode.IsAnonymous = source_FtpServerMode.IsAnonymous;
            dest_FtpServerMode.IsPassive = source_FtpServerMode.IsPassive;

            PC.Device.Address.Parameter.CSmbMode source_SmbMode = source_AddressInfo.SmbMode;
            dest_SmbMode.Host = source_SmbMode.Host;
            dest_SmbMode.User = source_SmbMode.User;
            dest_SmbMode.Password = source_SmbMode.Password;
            dest_SmbMode.Folder = source_SmbMode.Folder;

            PC.Device.Address.Parameter.CBoxMode source_BoxMode = source_AddressInfo.BoxMode;
            dest_BoxMode.Name = source_BoxMode.Name;
            dest_BoxMode.BoxID = source_BoxMode.BoxID;
            dest_AddressInfo.FaxMode.PhoneNumber = source_AddressInfo.FaxMode.PhoneNumber;
            dest_AddressInfo.IfaxMode.ToInfo = source_AddressInfo.IfaxMode.ToInfo;
            dest_AddressInfo.SipFaxMode.PhoneNumber = source_AddressInfo.SipFaxMode.PhoneNumber;
            P11.Device.Address.Parameter.CIPAddressFaxMode dest_IPAddressFaxMode = dest_AddressInfo.IPAddressFaxMode;
            P11.Device.Address.Parameter.CWebDavMode dest_WebDavMode = dest_AddressInfo.WebDavMode;

            PC.Device.Address.Parameter.CIPAddressFaxMode source_IPAddressFaxMode = source_AddressInfo.IPAddressFaxMode;
            dest_IPAddressFaxMode.Host = source_IPAddressFaxMode.Host;
            dest_IPAddressFaxMode.PortNo = source_IPAddressFaxMode.PortNo;

            PC.Device.Address.Parameter.CWebDavMode source_WebDavMode = source_AddressInfo.WebDavMode;
            dest_WebDavMode.Address = source_WebDavMode.Address;
            dest_WebDavMode.Folder = source_WebDavMode.Folder;
            dest_WebDavMode.IsProxy = source_WebDavMode.IsProxy;
            dest_WebDavMode.IsSsl = source_WebDavMode.IsSsl;
            dest_WebDavMode.Password = source_WebDavMode.Password;
            dest_WebDavMode.PortNo = source_WebDavMode.PortNo;
            dest_WebDavMode.User = source_WebDavMode.User;

            dest_AddressInfo.AbbrNo = source_AddressInfo.AbbrNo;
            dest_AddressInfo.GroupAbbrNo = source_AddressInfo.GroupAbbrNo;
            dest_AddressInfo.SmimeSetting.AddressNo = source_AddressInfo.SmimeSetting.AddressNo;
            dest_AddressInfo.SmimeSetting.AddressType = source_AddressInfo.SmimeSetting.AddressType;
            dest_AddressInfo.SmimeSetting.CertSize = source_AddressInfo.SmimeSetting.CertSize;
            dest_AddressInfo.SmimeSetting.CertData = source_AddressInfo.SmimeSetting.CertData;
            dest_AddressInfo.SmimeData = source_AddressInfo.SmimeData;
           
            P11.Device.Address.Parameter.CFaxConfiguration dest_FaxConfiguration = w.FaxConfiguration;
            PC.Device.Address.Parameter.CFaxConfiguration source_FaxConfiguration = source.FaxConfiguration;
            dest_FaxConfiguration.NetworkFaxMode.Model = source_FaxConfiguration.NetworkFaxMode.Model;
            P11.Device.Address.Parameter.CFaxCommonMode dest_FaxCommonMode = dest_FaxConfiguration.FaxCommonMode;
            P11.Device.Address.Parameter.CFaxSendMode dest_FaxSendMode = dest_FaxConfiguration.FaxSendMode;
            P11.Device.Address.Parameter.CCapability dest_IfaxModeCapability = dest_FaxConfiguration.IfaxMode.Capability;
            PC.Device.Address.Parameter.CFaxSendMode source_FaxSendMode = source_FaxConfiguration.FaxSendMode;
            PC.Device.Address.Parameter.CTimer source_FaxSendModeTimer = source_FaxSendMode.Timer;
            PC.Device.Address.Parameter.CTimeAccessValue source_FaxSendModeTimerTimeAccessValue = source_FaxSendModeTimer.TimeAccessValue;
            dest_FaxCommonMode.FaxCapability = source_FaxConfiguration.FaxCommonMode.FaxCapability;
            PC.Device.Address.Parameter.CCommLine source_FaxCommonModeCommLine = source_FaxConfiguration.FaxCommonMode.CommLine;
            P11.Device.Address.Parameter.CCommLine dest_FaxCommonModeCommLine = dest_FaxCommonMode.CommLine;
            dest_FaxCommonModeCommLine.IsAutoInfo = source_FaxCommonModeCommLine.IsAutoInfo;
            dest_FaxCommonModeCommLine.Line = source_FaxCommonModeCommLine.Line;
            dest_FaxCommonMode.IsOverseas = source_FaxConfiguration.FaxCommonMode.IsOverseas;
            dest_FaxCommonMode.IsEcmOFF = source_FaxConfiguration.FaxCommonMode.IsEcmOFF;
            dest_FaxCommonMode.IsV34ModemOFF = source_FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
            PC.Device.Address.Parameter.CInOutSide source_FaxCommonModeInOutSide = source_FaxConfiguration.FaxCommonMode.InOutSide;
            P11.Device.Address.Parameter.CInOutSide dest_FaxCommonModeInOutSide = dest_FaxCommonMode.InOutSide;
            dest_FaxCommonModeInOutSide.Enable = source_FaxCommonModeInOutSide.Enable;
            dest_FaxCommonModeInOutSide.Side = source_FaxCommonModeInOutSide.Side;
            dest_FaxCommonMode.NumberOfOriginal = source_FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            dest_FaxCommonMode.IsCheck = source_FaxConfiguration.FaxCommonMode.IsCheck;
            dest_FaxSendMode.IsQuickSend = source_FaxSendMode.IsQuickSend;
            dest_FaxSendMode.IsPasswordSend = source_FaxSendMode.IsPasswordSend;
            dest_FaxSendMode.IsPollingSend = source_FaxSendMode.IsPollingSend;
            dest_FaxSendMode.IsFCode = source_FaxSendMode.IsFCode;
            dest_FaxSendMode.IdSend = source_FaxSendMode.IdSend;
            P11.Device.Address.Parameter.CTimer dest_FaxSendModeTimer = dest_FaxSendMode.Timer;
            P11.Device.Address.Parameter.CTimeAccessValue dest_FaxSendModeTimerTimeAccessValue = dest_FaxSendModeTimer.TimeAccessValue;
            dest_FaxSendModeTimer.IsEnable = source_FaxSendModeTimer.IsEnable;
            dest_FaxSendModeTimerTimeAccessValue.Hour = source_FaxSendModeTimerTimeAccessValue.Hour;
            dest_FaxSendModeTimerTimeAccessValue.Minute = source_FaxSendModeTimerTimeAccessValue.Minute;
            dest_FaxSendMode.TxSUB = source_FaxSendMode.TxSUB;
            dest_FaxSendMode.TxPWD = source_FaxSendMode.TxPWD;
            PC.Device.Address.Parameter.CCapability source_FaxConfigurationIfaxModeCapability = source_FaxConfiguration.IfaxMode.Capability;
            dest_IfaxModeCapability.IfaxCapability = source_FaxConfigurationIfaxModeCapability.IfaxCapability;
            P11.Device.Address.Parameter.CResolutionCapability dest_IfaxModeCapabilityResolutionCapability = dest_IfaxModeCapability.ResolutionCapability;
            PC.Device.Address.Parameter.CResolutionCapability source_IfaxModeCapabilityResolutionCapability = source_FaxConfigurationIfaxModeCapability.ResolutionCapability;
            // The source keeps the resolution flags as strings while the target uses booleans, so
            // each passes through ChengeBoolean; an empty string becomes false.
            dest_IfaxModeCapabilityResolutionCapability.IsResol200_100 = ChengeBoolean(source_IfaxModeCapabilityResolutionCapability.Resol200_100);
            dest_IfaxModeCapabilityResolutionCapability.IsResol200_200 = ChengeBoolean(source_IfaxModeCapabilityResolutionCapability.Resol200_200);
            dest_IfaxModeCapabilityResolutionCapability.IsResol300_300 = ChengeBoolean(source_IfaxModeCapabilityResolutionCapability.Resol300_300);
            dest_IfaxModeCapabilityResolutionCapability.IsResol400_400 = ChengeBoolean(source_IfaxModeCapabilityResolutionCapability.Resol400_400);
            dest_IfaxModeCapabilityResolutionCapability.IsResol600_600 = ChengeBoolean(source_IfaxModeCapabilityResolutionCapability.Resol600_600);
            P11.Device.Address.Parameter.CPaperCapability dest_IfaxModeCapabilityPaperCapability = dest_IfaxModeCapability.PaperCapability;
            PC.Device.Address.Parameter.CPaperCapability source_IfaxModeCapabilityPaperCapability = source_FaxConfigurationIfaxModeCapability.PaperCapability;
            dest_IfaxModeCapabilityPaperCapability.IsFaxOriginalWidth1 = source_IfaxModeCapabilityPaperCapability.IsFaxOriginalWidth1;
            dest_IfaxModeCapabilityPaperCapability.IsFaxOriginalWidth2 = source_IfaxModeCapabilityPaperCapability.IsFaxOriginalWidth2;
            dest_IfaxModeCapabilityPaperCapability.IsFaxOriginalWidth3 = source_IfaxModeCapabilityPaperCapability.IsFaxOriginalWidth3;
            P11.Device.Address.Parameter.CCompression dest_IfaxModeCapabilityCompression = dest_IfaxModeCapability.Compression;
            PC.Device.Address.Parameter.CCompression source_IfaxModeCapabilityCompression = source_FaxConfigurationIfaxModeCapability.Compression;
            dest_IfaxModeCapabilityCompression.IsMh = source_IfaxModeCapabilityCompression.IsMh;
            dest_IfaxModeCapabilityCompression.IsMr = source_IfaxModeCapabilityCompression.IsMr;
            dest_IfaxModeCapabilityCompression.IsMmr = source_IfaxModeCapabilityCompression.IsMmr;
            dest_IfaxModeCapabilityCompression.IsJbig = source_IfaxModeCapabilityCompression.IsJbig;

            // EditFlag is set after every other field, from the source flag mapped by
            // CCommon.GetEditFlag.
            w.EditFlag = V611toV711.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        /// <summary>Bool</summary>
        /// <param name="strParam">Bool変換データ</param>
        /// <returns>可(true)／不可(false)</returns>
        private static bool ChengeBoolean(string strParam)
        {
            // The empty string is mapped to false before Convert.ToBoolean, which would throw
            // FormatException on it. Other strings must read True or False in any letter case,
            // with surrounding whitespace allowed, or FormatException is thrown; null yields
            // false. Example: "true" gives true, "" gives false, and "1" throws.
            if (strParam == "")
            {
                return false;
            }
            else
            {
                return System.Convert.ToBoolean(strParam);
            }
        }

		/// <summary>宛先マスタクラスコレクション変換</summary>
		/// <param name="sourceList">変換元リスト</param>
        /// <returns></returns>
        public static P11.Device.Address.CAbbrCollection Convert(PC.Device.Address.CAbbrCollection sourceList)
		{
            // Unlike CreateCollection, this keeps every source entry whatever its send mode, so
            // the result matches sourceList in count and order.
            P11.Device.Address.CAbbrCollection backupCollection = new P11.Device.Address.CAbbrCollection();
			
            foreach (PC.Device.Address.CAbbr source in sourceList)
            {
				backupCollection.Add(CAbbr.Convert(source));
			}
			
            return backupCollection;
		}

		/// <summary>宛先マスタクラス変換</summary>
		/// <param name="source">変換元リスト</param>
        /// <returns></returns>
        public static P11.Device.Address.CAbbr Convert(PC.Device.Address.CAbbr source)
		{
            P11.Device.Address.CAbbr backup = new P11.Device.Address.CAbbr();

            // SetDefault(true) runs first, so anything the transfer below leaves unwritten keeps
            // its default value.
            backup.SetDefault(true);                                                // 初期値で初期化
						
			// オブジェクトの値を相手にコピーする(ディープコピー)
			object obj = (object)backup;
			DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.CTransferByReflection.Transfer(source, ref obj , DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.CTransferByReflection.CopyMethod.PropToField);
			
            // Assigned after the transfer, so the final EditFlag is always the GetEditFlag
            // mapping, whatever the transfer put there.
            backup.EditFlag = V611toV711.Common.CCommon.GetEditFlag(source.EditFlag);
			
            return backup;
		}
	}
}
