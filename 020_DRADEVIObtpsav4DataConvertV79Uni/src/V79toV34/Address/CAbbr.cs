/*
 * Converts V79 individual address entries into V34 entries, either as new lists or by overwriting
 * entries already in a V34 list. CreateCollection and MoveCollection both check each source with
 * IsEnableSendMode and hand it to ConvertItem. ConvertItem copies fields one by one into a
 * destination that is either newly created or supplied by the caller. The Convert overloads take a
 * separate path: they start from SetDefault(true), copy by reflection and skip the send-mode
 * check. Every path ends by mapping the edit flag through CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV34.Common;

using DataObjectV34Address = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address;
using DataObjectV34Parameter = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter;
using DataObjectV34Common = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV34.Address
{
    /// <summary>
    /// 個別宛先リストを V34 に変換する
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 個別宛先リストを V34 に変換する
        /// </summary>
        /// <param name="sourceList">変換元個別宛先リスト</param>
        /// <returns>変換後個別宛先リスト</returns>
		public static DataObjectV34Address.CAbbrCollection CreateCollection(DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
			// A fresh result list is built on each call, so the source list is never changed.
			// Entries that fail the send-mode check are left out, so the result can hold fewer
			// items than sourceList.
			DataObjectV34Address.CAbbrCollection destList = new DataObjectV34Address.CAbbrCollection();

			
            // 送信モードチェック
            foreach (DataObjectV79.Device.Address.CAbbr source in sourceList)
            {
                // 変換先は新規作成させる(null) 
                DataObjectV34Address.CAbbr dest = null;

                // A source whose send mode is NotRegistered is dropped here and leaves no
                // placeholder in destList.
                if (IsEnableSendMode(source))
                {
                    // Because dest is null, ConvertItem allocates a new V34 entry and returns it,
                    // and that returned object is what gets added.
                    destList.Add(ConvertItem(source, ref dest));
                }
            }

            return destList;
        }

        /// <summary>
		/// 個別宛先リスト変換し、変換先リストに格納する
        /// </summary>
        /// <param name="sourceList">変換元個別宛先リスト</param>
		/// <param name="destList">変換先個別宛先リスト</param>
		/// <param name="intStartIndex">開始位置</param>
		/// <returns>変換後個別宛先リスト数</returns>
		public static int MoveCollection(DataObjectV79.Device.Address.CAbbrCollection sourceList, ref DataObjectV34Address.CAbbrCollection destList,
				int intStartIndex)
        {
			// These hold the positions of the Modified slots, in ascending order, as found from
			// intStartIndex onward. The array stays null until the first slot is found, and
			// Array.Resize then creates it.
			int[] yen_aryModifyIndex = null;		// 変更予定アイテムインデックス配列
			// Counts the Modified slots found, which is how many source entries can be written.
			int yen_intModifyItemCount = 0;			// 変更予定アイテム数カウンタ
			// Counts the slots actually overwritten. It is also the return value and the index of
			// the next free slot in yen_aryModifyIndex.
			int yen_intModifyResultCount = 0;		// 変更後アイテム数カウンタ

			// 変更対象アイテムを検索
			// 移動先の変更対象アイテムを抽出
			DataObjectV34Address.CAbbrCollection yps_destList = destList;
			// Runs only when at least one position remains from intStartIndex; when intStartIndex
			// is beyond the last index, nothing is scanned and 0 is returned.
			if ( intStartIndex <= (yps_destList.Count - 1) )
			{
				//  変換先リストを検索
				for ( int yen_intIndex = intStartIndex; yen_intIndex <= (yps_destList.Count - 1); yen_intIndex++ )
				{
					// Only entries flagged Modified are chosen as slots to overwrite; every other
					// flag is passed over and left untouched.
					switch ( yps_destList[yen_intIndex].EditFlag )
					{
						case DataObjectV34Common.CEnumDefine.EEditFlag.Modified :
							// 変更予定アイテムインデックスを配列に格納
							Array.Resize<Int32>(ref yen_aryModifyIndex, yen_intModifyItemCount + 1);
							// Each pass grows the array by one element and stores the destination
							// index at the new end. For example, Modified entries at 2 and 4 give
							// the array {2, 4}.
							yen_aryModifyIndex[yen_intModifyItemCount] = yen_intIndex;
							// After the loop this equals the length of yen_aryModifyIndex, which
							// lets the fill step below stop before going past the last slot.
							yen_intModifyItemCount++;
							break;
						default :
							break;
					}
				}

				// With no Modified slot found, the source list is not walked at all and the method
				// returns 0.
				if(yen_intModifyItemCount > 0)
				{
					// 移動元の変更アイテムを抜き出して変更対象の宛先情報に上書き
					foreach (DataObjectV79.Device.Address.CAbbr source in sourceList)
					{
						// Source entries are taken in list order. Only those flagged Registered,
						// Appended or Deleted can fill a slot; all other flags are skipped without
						// using one.
						switch ( source.EditFlag )
						{
							case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered :
							case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended :
							case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted:
								// The second condition stops filling once every slot is used.
								// Example: with slots {2, 4} and three eligible sources, the first
								// two go to dest[2] and dest[4], the third is ignored, and the
								// method returns 2.
								if (IsEnableSendMode(source) && yen_intModifyResultCount < yen_intModifyItemCount)
								{
									// The existing object at the slot's position is taken from the
									// caller's list rather than replaced. destList itself is only
									// read, never reassigned.
									DataObjectV34Address.CAbbr yen_objDest = yps_destList[yen_aryModifyIndex[yen_intModifyResultCount]];
									// A non-null dest makes ConvertItem update this object in
									// place, so its return value is not needed. The slot's
									// EditFlag is also rewritten from the source's flag.
									ConvertItem(source, ref yen_objDest);
									yen_intModifyResultCount++;
								}
								break;
							default :
								break;
						}
					}
				}

			}

			// The result is the number of entries overwritten, from 0 up to the number of Modified
			// slots found.
			return yen_intModifyResultCount;
        }

		/// <summary>
		/// 対象の送信モードは V34 対応か判定する
		/// </summary>
		/// <param name="source">チェック対象の個別宛先</param>
		/// <returns>変換対象可否</returns>
		/// <remarks>V34 で未対応の送信モードが追加された場合はここでチェックして変換せず破棄する</remarks>
		private static bool IsEnableSendMode(DataObjectV79.Device.Address.CAbbr source)
		{
			// The mode is asked of the source entry through WhatIsMySendMode, and only that value
			// is tested.
			DataObjectV79.Device.Common.CEnumDefine.SendModeType readType = source.WhatIsMySendMode();

			// All three comparisons test the same NotRegistered value, so only NotRegistered
			// returns false and every other send mode returns true.
			if (readType == DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered	||
				readType == DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
				readType == DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered)
			{
				return false;
			}

			return true;
		}

		/// <summary>
        /// 個別宛先を変換する
        /// </summary>
		/// <param name="source">変換元個別宛先</param>
		/// <param name="dest">変換先個別宛先(null許可)</param>
		/// <returns>変換後個別宛先</returns>
		public static DataObjectV34Address.CAbbr ConvertItem(DataObjectV79.Device.Address.CAbbr source, ref DataObjectV34Address.CAbbr dest)
		{
			// A null dest gets a new entry, which is also written back through ref. A non-null
			// dest is updated in place, and fields not assigned below keep their earlier values.
			if (dest == null)
			{
				dest = new DataObjectV34Address.CAbbr();
			}

			// 個別宛先情報を変換
			DataObjectV34Address.CAbbr yen_objDest = dest;
			// From here on, the nested objects of dest, such as SendConfiguration, AddressInfo and
			// FaxConfiguration, are read and filled without being created, so they must already be
			// non-null on dest.
			yen_objDest.AbbrNo = source.AbbrNo;
			yen_objDest.Name = source.Name;
			yen_objDest.SearchKey = source.SearchKey;
			yen_objDest.IsWellUse = source.IsWellUse;
			yen_objDest.EnableCommunicationSetting = source.EnableCommunicationSetting;
			// ReferLicence is replaced with a new object on every call. Only ReferPossibleLevel
			// comes from the source, while UseReferLicence is always "Level" and ReferGroupNo is
			// always "0".
			yen_objDest.ReferLicence = new DataObjectV34Parameter.CReferLicence();
			yen_objDest.ReferLicence.UseReferLicence = "Level";
			yen_objDest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			yen_objDest.ReferLicence.ReferGroupNo = "0";

			// The send configuration is not replaced. Its existing sub-objects are filled field by
			// field from the matching source sub-objects.
			DataObjectV34Parameter.CSendConfiguration yen_objSendConf = yen_objDest.SendConfiguration;
			yen_objSendConf.SendGroup = source.SendConfiguration.SendGroup;

			DataObjectV34Parameter.CNotificationMode yen_objNotifMode = yen_objSendConf.NotificationMode;
			yen_objNotifMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
			yen_objNotifMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

			DataObjectV34Parameter.CEmailInfo yen_objEmailInfo = yen_objSendConf.EmailInfo;
			yen_objEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
			yen_objEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

			yen_objSendConf.TargetAddressType = source.SendConfiguration.TargetAddressType;

			DataObjectV34Parameter.CAddressInfo yen_objAddressInfo = yen_objSendConf.AddressInfo;
			// Every mode block below is filled, not only the one that matches SendMode, so the
			// settings of unused modes also carry over.
			yen_objAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
			yen_objAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

			DataObjectV34Parameter.CFtpServerMode yen_objFtpServerMode = yen_objAddressInfo.FtpServerMode;
			yen_objFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
			yen_objFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
			yen_objFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
			yen_objFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
			yen_objFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
			yen_objFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
			yen_objFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
			yen_objFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

			DataObjectV34Parameter.CSmbMode yen_objSmbMode = yen_objAddressInfo.SmbMode;
			yen_objSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
			yen_objSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
			yen_objSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
			yen_objSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

			DataObjectV34Parameter.CBoxMode yen_objBoxMode = yen_objAddressInfo.BoxMode;
			yen_objBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
			yen_objBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

			yen_objAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
			yen_objAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
			yen_objAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

			DataObjectV34Parameter.CIPAddressFaxMode yen_objIPAddrRxMode = yen_objAddressInfo.IPAddressFaxMode;
			yen_objIPAddrRxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
			yen_objIPAddrRxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

			DataObjectV34Parameter.CWebDavMode yen_objWebDavMode = yen_objAddressInfo.WebDavMode;
			yen_objWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
			yen_objWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
			yen_objWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
			yen_objWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
			yen_objWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
			yen_objWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
			yen_objWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

			yen_objAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
			yen_objAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

			yen_objAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
			yen_objAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
			yen_objAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
			// CertData is assigned rather than rebuilt, so the destination gets the same value
			// that the source holds.
			yen_objAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

			yen_objAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

			DataObjectV34Parameter.CFaxConfiguration yen_objFaxConfig = yen_objDest.FaxConfiguration;
			yen_objFaxConfig.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

			DataObjectV34Parameter.CFaxCommonMode yen_objFXCommMode = yen_objFaxConfig.FaxCommonMode;
			yen_objFXCommMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

			DataObjectV34Parameter.CCommLine yen_objCommLine = yen_objFXCommMode.CommLine;
			yen_objCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
			// Line is copied as is. The check below then calls Equals on the source Line, so a
			// null Line there raises NullReferenceException.
			yen_objCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

			// When the source line is "Line3" or "Line4", the destination
			// CommLine is set to "None"; otherwise it keeps whatever value dest already had.
			if (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") ||
					source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4"))
			{
				yen_objCommLine.CommLine = "None";
			}
			
			// The remaining common fax settings are copied one to one with no mapping.
			yen_objFXCommMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
			yen_objFXCommMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
			yen_objFXCommMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

			DataObjectV34Parameter.CInOutSide yen_objInOutSide = yen_objFXCommMode.InOutSide;
			yen_objInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
			yen_objInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

			yen_objFXCommMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
			yen_objFXCommMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

			DataObjectV34Parameter.CFaxSendMode yen_objFXSendMode = yen_objFaxConfig.FaxSendMode;
			yen_objFXSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
			yen_objFXSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
			yen_objFXSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
			yen_objFXSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
			yen_objFXSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

			// The timer's enable flag and its hour and minute values are copied as stored, with no
			// range check.
			DataObjectV34Parameter.CTimer yen_objTimer = yen_objFXSendMode.Timer;
			yen_objTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

			DataObjectV34Parameter.CTimeAccessValue yen_objTimeAccess = yen_objTimer.TimeAccessValue;
			yen_objTimeAccess.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
			yen_objTimeAccess.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

			yen_objFXSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
			yen_objFXSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

			DataObjectV34Parameter.CCapability yen_objCapability = yen_objFaxConfig.IfaxMode.Capability;
			yen_objCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

			DataObjectV34Parameter.CResolutionCapability yen_objResCapability = yen_objCapability.ResolutionCapability;
			// The source holds these resolution values as strings and the destination holds
			// booleans. ChengeBoolean maps "" to false and parses any other value.
			yen_objResCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
			yen_objResCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
			yen_objResCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
			yen_objResCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
			yen_objResCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

			DataObjectV34Parameter.CPaperCapability yen_objPaCapability = yen_objCapability.PaperCapability;
			// The paper width and compression flags below are copied unchanged, since source and
			// destination use the same form.
			yen_objPaCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
			yen_objPaCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
			yen_objPaCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

			DataObjectV34Parameter.CCompression yen_objComp = yen_objCapability.Compression;
			yen_objComp.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
			yen_objComp.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
			yen_objComp.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
			yen_objComp.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
				
			// 編集フラグを変換
			yen_objDest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			
			// The object returned is the same one dest refers to after the call, whether it was
			// new or supplied.
			return dest;
		}

		/// <summary>
		/// 文字列データをbool型にコンバートする
		/// </summary>
		/// <param name="strParam">変換元文字列</param>
		/// <returns>変換後bool型データ</returns>
		private static bool ChengeBoolean(string strParam)
		{
			// Convert.ToBoolean throws FormatException on an empty string, so that case is turned
			// into false before parsing.
			if ("" == strParam)
			{
				return false;
			}

			// Accepts "True" or "False" in any letter case, with surrounding white space allowed.
			// It returns false for null and throws FormatException for any other text.
			return System.Convert.ToBoolean(strParam);
		}

        /// <summary>
        /// 個別宛先リストを適している比版数に変換する
        /// </summary>
        /// <param name="sourceList">変換元個別宛先リスト</param>
        /// <returns>変換後個別宛先リスト</returns>
        public static DataObjectV34Address.CAbbrCollection Convert(DataObjectV79.Device.Address.CAbbrCollection sourceList)
        {
            // Unlike CreateCollection, no send-mode filter is applied, so every source entry gives
            // one converted entry, in the same order.
            DataObjectV34Address.CAbbrCollection destList = new DataObjectV34Address.CAbbrCollection();

            foreach (DataObjectV79.Device.Address.CAbbr source in sourceList)
            {
				destList.Add(Convert(source));
            }

            return destList;
        }


        /// <summary>
        /// 個別宛先を適している比版数に変換する
        /// </summary>
        /// <param name="source">変換元個別宛先</param>
        /// <returns>変換後個別宛先</returns>
        public static DataObjectV34Address.CAbbr Convert(DataObjectV79.Device.Address.CAbbr source)
        {
            // Here the destination starts from SetDefault(true) and is then filled by reflection,
            // instead of by the field-by-field copy in ConvertItem.
            DataObjectV34Address.CAbbr dest = new DataObjectV34Address.CAbbr();
            dest.SetDefault(true);
            object objOut = dest;
            // CopyMethod.FieldToProp is passed, so values are read from the source's fields and
            // written to the destination's properties.
            CTransferByReflection.Transfer(source, ref objOut, CTransferByReflection.CopyMethod.FieldToProp);
			// EditFlag is set after the transfer, so it replaces any value the transfer wrote into
			// it.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			return dest;
        }
    }
}
