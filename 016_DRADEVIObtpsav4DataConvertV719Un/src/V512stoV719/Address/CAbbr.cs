/*
 * Converts V512s address book entries into V719 CAbbr entries by two routes. CreateCollection and
 * MoveCollection filter entries through IsEnableSendMode and copy fields one by one with
 * ConvertItem, which writes into an existing V719 entry or a new one. CreateCollection appends
 * fresh entries, while MoveCollection overwrites existing destination slots from a start index.
 * The Convert overloads take every entry unfiltered, fill a defaulted V719 entry through
 * CTransferByReflection, and then set the edit flag. Every route maps the edit flag through
 * CCommon.GetEditFlag, and ChengeBoolean turns the source's string resolution flags into booleans.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common;
using V512s = DRADEVIO.bt.psa.v4.DataObjectV512s;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V512stoV719.Address
{
    public class CAbbr
    {
		public static V719.Device.Address.CAbbrCollection CreateCollection(V512s.Device.Address.CAbbrCollection sourceList)
		{
            V719.Device.Address.CAbbrCollection destList = new V719.Device.Address.CAbbrCollection();
            // sourceList must not be null, since the foreach dereferences it.
            foreach (V512s.Device.Address.CAbbr oneSource in sourceList)
            {
                // oneDest is reset to null for each entry, so ConvertItem allocates a new V719
                // entry every time instead of reusing the previous one.
                V719.Device.Address.CAbbr oneDest = null;
                // Entries whose send mode is rejected are dropped, so the result can be shorter
                // than the source and its positions need not match source positions.
                if (IsEnableSendMode(oneSource))
                {
                    destList.Add(ConvertItem(oneSource, ref oneDest));
                }
            }
            return destList;
		}

		/// <summary>
		/// Overwrites existing destination entries in place and adds none. The returned count is
		/// the number of source entries written, which is at most the number of writable slots
		/// found.
		/// </summary>
		public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection sourceList, 
			ref		 DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection destList, int intStartIndex)
		{
			
			//アドレス帳（DataObjectV512s）からデータを取得して、新型データオブジェクトデータ（DataObjectV719）にセットする

			//Destが新規（終端に追加）の場合には

			//		CreateCollectionと同じ動き

			//Destに途中から上書きする場合は

			//intStartIndexで指定する

			//引数：AbbrからDest

			//戻り値：変換した数

//送信のみ・通知のみ場合はスキップ


			int[] paramArray = null;
			// Count is the number of writable slots collected in paramArray; listCount is how many
			// of them have been filled, and it is what the method returns.
			int Count = 0;
			int listCount = 0;
			int i;
			//現在の件数
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection CommonList = destList;
			// A start index past the last position writes nothing and returns 0; with 5 entries,
			// intStartIndex 4 is still processed.
			if (intStartIndex <= (CommonList.Count - 1))
			{
				// A destination slot is writable only if its EditFlag is Appended or Modified;
				// slots with other flags are skipped. Example: five entries flagged Registered,
				// Appended, Modified, Registered, Appended with intStartIndex 1 give paramArray
				// {1, 2, 4} and Count 3.
				for (i = intStartIndex; i <= (CommonList.Count - 1); i++)
				{
					DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag temp = CommonList[i].EditFlag;
					switch (temp)
					{
						case V719.Device.Common.CEnumDefine.EEditFlag.Appended:
						case V719.Device.Common.CEnumDefine.EEditFlag.Modified:
							// Array.Resize creates the array on the first call, while paramArray
							// is still null, and grows it by one for each further slot.
							Array.Resize<int>(ref paramArray, Count + 1);
							paramArray[Count] = i;
							Count++;
							break;
					}
				}
				// With no writable slot the source is not read at all and 0 is returned.
				if (Count > 0)
				{
					// Each eligible source entry is written to the next writable slot in order, so
					// the nth eligible source goes to the nth slot; if there are more eligible
					// sources than slots, the extra sources are not written.
					foreach (DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr oneSource in sourceList)
					{
						//宛先＋グループ宛先帳		
						
//        ﾃﾞｰﾀnullのはありえない

						switch (oneSource.EditFlag)
						{
							// Source entries with any other EditFlag are ignored and do not use up
							// a slot.
							case V512s.Device.Common.CEnumDefine.EEditFlag.Registered:
							case V512s.Device.Common.CEnumDefine.EEditFlag.Appended:
							case V512s.Device.Common.CEnumDefine.EEditFlag.Modified:
								// Continuing the example, with four eligible source entries the
								// first three go to slots 1, 2 and 4, the fourth is passed over,
								// and 3 is returned.
								if (IsEnableSendMode(oneSource) && listCount < Count)
								{
									// oneDest refers to the entry held in destList, and
									// ConvertItem fills that object rather than replacing it. The
									// collection is therefore updated without reassigning the
									// element, and destList itself is never reassigned even though
									// it is passed by ref.
									DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr oneDest = destList[paramArray[listCount]];
									ConvertItem(oneSource, ref oneDest);
									listCount++;
								}
								
								break;
						}
					}
				}
			}
			
			return listCount;
		}

		/// <summary>
		/// Returns false only when the source entry reports SendModeType.NotRegistered; every other
		/// send mode is accepted.
		/// </summary>
		private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr source)
		{
			CEnumDefine.SendModeType chk = source.WhatIsMySendMode();
			if (chk == CEnumDefine.SendModeType.NotRegistered ||
				chk == CEnumDefine.SendModeType.NotRegistered || chk == CEnumDefine.SendModeType.NotRegistered)
			{
				//宛先
				return false;
			}
			return true;
		}

        /// <summary>
        /// When dest is non-null, its existing object and nested parameter objects are written
        /// into, so any field not assigned here keeps dest's earlier value. The same object is
        /// returned and is also left in dest.
        /// </summary>
        public static V719.Device.Address.CAbbr ConvertItem(V512s.Device.Address.CAbbr source, ref V719.Device.Address.CAbbr dest)
        {
            if (dest == null) dest = new V719.Device.Address.CAbbr();
            V719.Device.Address.CAbbr destItem = dest;

            // Abbr基本
            destItem.AbbrNo = source.AbbrNo;
            destItem.Name = source.Name;
            destItem.SearchKey = source.SearchKey;
            destItem.IsWellUse = source.IsWellUse;
            destItem.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence（情報記録のみ）
            destItem.ReferLicence = new V719.Device.Address.Parameter.CReferLicence();
            // ReferLicence is the one nested object replaced outright. The usage mode and group
            // number are fixed values and only ReferPossibleLevel comes from the source, so any
            // previous licence settings on dest are discarded.
            destItem.ReferLicence.UseReferLicence = "Level";
            destItem.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            destItem.ReferLicence.ReferGroupNo = "0";

            // SendConfiguration
            V719.Device.Address.Parameter.CSendConfiguration destSendConfiguration = destItem.SendConfiguration;
            // From here on the code reads from source and writes into dest's existing sub-objects,
            // so none of these nested source or dest objects may be null.
            destSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            // NotificationMode
            V719.Device.Address.Parameter.CNotificationMode destNotificationMode = destSendConfiguration.NotificationMode;
            destNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

            // EmailInfo
            V719.Device.Address.Parameter.CEmailInfo destEmailInfo = destSendConfiguration.EmailInfo;
            destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

            // Target
            destSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

            // Address
            V719.Device.Address.Parameter.CAddressInfo destAddress = destSendConfiguration.AddressInfo;
            destAddress.SendMode = source.SendConfiguration.AddressInfo.SendMode;
            destAddress.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

            // FtpMode
            V719.Device.Address.Parameter.CFtpServerMode destFtpMode = destAddress.FtpServerMode;
            destFtpMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
            destFtpMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            destFtpMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
            destFtpMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
            destFtpMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
            destFtpMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
            destFtpMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;

            destFtpMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

            // SmbMode
            V719.Device.Address.Parameter.CSmbMode destSmbMode = destAddress.SmbMode;
            destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
            destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
            destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
            destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

            // BoxMode
            V719.Device.Address.Parameter.CBoxMode destBoxMode = destAddress.BoxMode;
            destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
            destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

            // FaxMode
            destAddress.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

            // IfaxMode
            destAddress.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

            // SipFaxMode
            destAddress.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

            // IPAddressFaxMode
            V719.Device.Address.Parameter.CIPAddressFaxMode destIPAddressFaxMode = destAddress.IPAddressFaxMode;
            destIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
            destIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

            // WebDavMode
            V719.Device.Address.Parameter.CWebDavMode destWebDavMode = destAddress.WebDavMode;
            destWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
            destWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
            destWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
            destWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
            destWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
            destWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
            destWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

            destAddress.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
            destAddress.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

            // The S/MIME address number, type, certificate size and certificate data are copied
            // independently, each as its own field.
            destAddress.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
            destAddress.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
            destAddress.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
            destAddress.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
            destAddress.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;


            // FaxConfiguration（情報記録のみ）
            V719.Device.Address.Parameter.CFaxConfiguration destFaxConfiguration = destItem.FaxConfiguration;

            // NetworkFaxMode
            destFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

            // FaxCommonMode
            V719.Device.Address.Parameter.CFaxCommonMode destFaxCommonMode = destFaxConfiguration.FaxCommonMode;
            destFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

            // Line
            V719.Device.Address.Parameter.CCommLine destLine = destFaxCommonMode.CommLine;
            destLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
            destLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

            destFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
            destFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
            // These two flags are copied as they are and then adjusted just below. A source with
            // both IsEcmOFF and IsV34ModemOFF true ends with IsEcmOFF true and IsV34ModemOFF
            // false.
            destFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

            // 対応デバイスでECMとV34は同時にOFFにできないように
            if (destFaxCommonMode.IsV34ModemOFF && destFaxCommonMode.IsEcmOFF) destFaxCommonMode.IsV34ModemOFF = false;

            // InOutSide
            V719.Device.Address.Parameter.CInOutSide destInOutSide = destFaxCommonMode.InOutSide;
            destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
            destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

            destFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
            destFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

            // FaxSendMode
            V719.Device.Address.Parameter.CFaxSendMode destFaxSendMode = destFaxConfiguration.FaxSendMode;
            destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
            destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
            destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
            destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
            destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

            // Timer
            V719.Device.Address.Parameter.CTimer destTimer = destFaxSendMode.Timer;
            destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

            // TimeAccessValue
            V719.Device.Address.Parameter.CTimeAccessValue destTimeAccessValue = destTimer.TimeAccessValue;
            destTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
            destTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

            destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
            destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

            // IFax
            V719.Device.Address.Parameter.CCapability destCapability = destFaxConfiguration.IfaxMode.Capability;
            destCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

            // ResolutionCapability
            V719.Device.Address.Parameter.CResolutionCapability destResolutionCapability = destCapability.ResolutionCapability;
            // Resolution flags are strings in the source and booleans in V719. Each goes through
            // ChengeBoolean, so an unparsable value throws and stops the conversion of this entry.
            destResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
            destResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
            destResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
            destResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
            destResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

            // PaperCapability
            V719.Device.Address.Parameter.CPaperCapability destPaperCapability = destCapability.PaperCapability;
            destPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
            destPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
            destPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

            // Compression
            V719.Device.Address.Parameter.CCompression destCompression = destCapability.Compression;
            destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
            destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
            destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
            destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

            // The edit flag is set last and through GetEditFlag, replacing any flag dest had. In
            // MoveCollection this overwrites the Appended or Modified flag that made the slot
            // writable.
            destItem.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

        /// <summary>
        /// Empty text is mapped to false before it reaches Convert.ToBoolean, which would throw
        /// FormatException on it. Other text must read as True or False in any letter case; a null
        /// string also gives false, and anything else throws FormatException.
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
        /// Unlike CreateCollection, every source entry is converted with no send-mode filter, so
        /// the result has one entry per source entry in the same order.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection 
			Convert(DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection sourceList)
		{
			V719.Device.Address.CAbbrCollection destList = new V719.Device.Address.CAbbrCollection();
			foreach (V512s.Device.Address.CAbbr oneSource in sourceList)
			{
				destList.Add(Convert(oneSource));
			}
			return destList;
		}
		
		public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr 
			Convert(DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr source)
		{
			// SetDefault(true) runs before the transfer, so any field the transfer does not assign
			// keeps its default value.
			V719.Device.Address.CAbbr dest = new V719.Device.Address.CAbbr();
			// 事前に初期値を設定
			dest.SetDefault(true);
			// reflectionによる転送
			object oDestination = dest;
			CTransferByReflection.Transfer(source, ref oDestination, CTransferByReflection.CopyMethod.PropToField);
			// EditFlag is assigned after the transfer so that the mapped V719 flag is the final
			// value, whatever the transfer wrote to it.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
			return dest;
		}
	}
}
