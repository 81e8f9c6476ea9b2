/*
 * Converts V70 speed-dial address entries into V79 entries, one at a time or as a collection. Two
 * routes exist. CreateCollection and ConvertItem copy each field explicitly, skip entries whose
 * send mode is NotRegistered and fix the reference-licence settings. Convert copies fields by
 * reflection after loading defaults and does no filtering. MoveCollection reuses ConvertItem to
 * overwrite existing appended or modified V79 entries in place, instead of adding new ones. Every
 * path maps the edit flag through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V70toV79.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V70toV79.Address
{
	public class CAbbr
	{
		/// <summary>
		/// Entries whose send mode is NotRegistered are dropped, so the result can be shorter than
		/// sourceList. For example, five sources with one unregistered entry give four targets.
		/// </summary>
		public static CAbbrCollection CreateCollection( DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbrCollection sourceList)
		{
			var destList = new CAbbrCollection();
			//コレクションの取得
			foreach (DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbr Item in sourceList)
			{
				// Passing null makes ConvertItem allocate a new V79 entry for each source item.
				DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr _dest = null;
				if (IsEnableSendMode(Item))
				{
					destList.Add(ConvertItem(Item, ref _dest));
				}
			}
			return destList;
		}

		/// <summary>
		/// Returns how many target entries were overwritten. This is never more than the number of
		/// Appended or Modified targets found from intStartIndex onward. Nothing is added to or
		/// removed from destList.
		/// </summary>
		public static int MoveCollection(
			 DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbrCollection sourceList
			, ref CAbbrCollection destList
			, int intStartIndex)
		{
			// Holds the destList positions to overwrite, in ascending order; the array grows by
			// one slot for each match.
			int[] addIndexArr = null;
			int _Num = 0;
			int returnNum = 0;

			// Nothing is done when the start index lies past the last element. For example, with
			// Count 5 and a start index of 5 the method returns 0.
			if (intStartIndex <= destList.Count - 1)
			{
				//更新対象のデバイス情報の数
				for (int _Index = intStartIndex; _Index <= destList.Count - 1; _Index++)
				{
					// Only targets already marked Appended or Modified, at or after intStartIndex,
					// receive source data. Example: with Count 6, start 2 and entries 3 and 5
					// Appended, the array becomes [3, 5] and _Num is 2.
					if (destList[_Index].EditFlag == CEnumDefine.EEditFlag.Appended
						|| destList[_Index].EditFlag == CEnumDefine.EEditFlag.Modified)
					{
						// Array.Resize on a null reference creates a new array, so the first match
						// needs no separate allocation.
						Array.Resize(ref addIndexArr, _Num + 1);
						addIndexArr[_Num] = _Index;
						_Num = _Num + 1;
					}
				}
				//追加対象のアドレス帳数
				if (_Num > 0)
				{
					// Source items are paired with the collected target slots in order: the first
					// qualifying source fills the first slot, and so on.
					foreach (DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbr Item in sourceList)
					{
						// The loop stops once every collected slot has been filled; any further
						// qualifying sources are ignored.
						if (returnNum >= _Num)
						{
							break;
						}
						// A source qualifies only when its own edit flag is Appended or Modified
						// and its send mode is registered. Other items use up no target slot.
						if (Item.EditFlag == DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended
							|| Item.EditFlag == DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
							|| Item.EditFlag == DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended)
						{
							if (IsEnableSendMode(Item))
							{
								// The entry is non-null because its EditFlag was read above, so
								// ConvertItem fills this existing object in place and the list
								// sees the change.
								DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr Target = destList[addIndexArr[returnNum]];
								ConvertItem(Item, ref Target);
								returnNum = returnNum + 1;
							}
						}
					}
				}
			}
			return returnNum;
		}

		/// <summary>
		/// Only NotRegistered counts as disabled; every other send mode, including values added
		/// later, is treated as sendable.
		/// </summary>
		private static Boolean IsEnableSendMode( DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbr source)
		{
			var now = source.WhatIsMySendMode();
			switch (now)
			{
				case DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.SendModeType.NotRegistered:
				{
					return false;
				}
				 
				default:
				{
					return true;
				}
				 
			}
		}

		/// <summary>
		/// Copies every field explicitly into dest, allocating dest when it is null, and returns
		/// that same object. The nested settings objects of dest, such as SendConfiguration,
		/// AddressInfo and FaxConfiguration, are written into rather than replaced, so they must
		/// already exist on dest.
		/// </summary>
		public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr ConvertItem( DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr dest)
		{
			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr();
			}
			var outDest = dest;

			outDest.AbbrNo = source.AbbrNo;
			outDest.Name = source.Name;
			outDest.SearchKey = source.SearchKey;
			outDest.IsWellUse = source.IsWellUse;
			outDest.EnableCommunicationSetting = source.EnableCommunicationSetting;
			// The reference licence is always replaced: the access mode is fixed to "Level" and
			// the group to "0". Only the permitted level comes from the source.
			outDest.ReferLicence = new CReferLicence();
			outDest.ReferLicence.UseReferLicence = "Level";
			outDest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			outDest.ReferLicence.ReferGroupNo = "0";
			var sourceSendConfiguration = source.SendConfiguration;
			// Each of these locals points at a sub-object inside dest, so assigning to its members
			// changes dest directly.
			var outSendConfiguration = outDest.SendConfiguration;
			outSendConfiguration.SendGroup = sourceSendConfiguration.SendGroup;
			var sourceNotificationMode = sourceSendConfiguration.NotificationMode;
			var outNotificationMode = outSendConfiguration.NotificationMode;
			outNotificationMode.IsNotification = sourceNotificationMode.IsNotification;
			outNotificationMode.EmailMode.ToInfo = sourceNotificationMode.EmailMode.ToInfo;
			var sourceEmailInfo = sourceSendConfiguration.EmailInfo;
			var outEmailInfo = outSendConfiguration.EmailInfo;
			outEmailInfo.SubjectNo = sourceEmailInfo.SubjectNo;
			outEmailInfo.ContentsNo = sourceEmailInfo.ContentsNo;
			outSendConfiguration.TargetAddressType = sourceSendConfiguration.TargetAddressType;
			var sourceAddressInfo = sourceSendConfiguration.AddressInfo;
			var outAddressInfo = outSendConfiguration.AddressInfo;
			outAddressInfo.SendMode = sourceAddressInfo.SendMode;
			outAddressInfo.EmailMode.ToInfo = sourceAddressInfo.EmailMode.ToInfo;
			var sourceFtpServerMode = sourceAddressInfo.FtpServerMode;
			var outFtpServerMode = outAddressInfo.FtpServerMode;
			outFtpServerMode.User = sourceFtpServerMode.User;
			outFtpServerMode.Password = sourceFtpServerMode.Password;
			outFtpServerMode.Folder = sourceFtpServerMode.Folder;
			outFtpServerMode.Address = sourceFtpServerMode.Address;
			outFtpServerMode.PortNo = sourceFtpServerMode.PortNo;
			outFtpServerMode.IsProxy = sourceFtpServerMode.IsProxy;
			outFtpServerMode.IsAnonymous = sourceFtpServerMode.IsAnonymous;
			outFtpServerMode.IsPassive = sourceFtpServerMode.IsPassive;
			var sourceSmbMode = sourceAddressInfo.SmbMode;
			var outSmbMode = outAddressInfo.SmbMode;
			outSmbMode.Host = sourceSmbMode.Host;
			outSmbMode.User = sourceSmbMode.User;
			outSmbMode.Password = sourceSmbMode.Password;
			outSmbMode.Folder = sourceSmbMode.Folder;
			var sourceBoxMode = sourceAddressInfo.BoxMode;
			var outBoxMode = outAddressInfo.BoxMode;
			outBoxMode.Name = sourceBoxMode.Name;
			outBoxMode.BoxID = sourceBoxMode.BoxID;
			var sourceFaxMode = sourceAddressInfo.FaxMode;
			var outFaxMode = outAddressInfo.FaxMode;
			outFaxMode.PhoneNumber = sourceFaxMode.PhoneNumber;
			var sourceIfaxMode = sourceAddressInfo.IfaxMode;
			var outIfaxMode = outAddressInfo.IfaxMode;
			outIfaxMode.ToInfo = sourceIfaxMode.ToInfo;
			var sourceSipFaxMode = sourceAddressInfo.SipFaxMode;
			var outSipFaxMode = outAddressInfo.SipFaxMode;
			outSipFaxMode.PhoneNumber = sourceSipFaxMode.PhoneNumber;
			var sourceIPAddressFaxMode = sourceAddressInfo.IPAddressFaxMode;
			var outIPAddressFaxMode = outAddressInfo.IPAddressFaxMode;
			outIPAddressFaxMode.Host = sourceIPAddressFaxMode.Host;
			outIPAddressFaxMode.PortNo = sourceIPAddressFaxMode.PortNo;
			var sourceWebDavMode = sourceAddressInfo.WebDavMode;
			var outWebDavMode = outAddressInfo.WebDavMode;
			outWebDavMode.Address = sourceWebDavMode.Address;
			outWebDavMode.Folder = sourceWebDavMode.Folder;
			outWebDavMode.IsProxy = sourceWebDavMode.IsProxy;
			outWebDavMode.IsSsl = sourceWebDavMode.IsSsl;
			outWebDavMode.Password = sourceWebDavMode.Password;
			outWebDavMode.PortNo = sourceWebDavMode.PortNo;
			outWebDavMode.User = sourceWebDavMode.User;
			outAddressInfo.AbbrNo = sourceAddressInfo.AbbrNo;
			outAddressInfo.GroupAbbrNo = sourceAddressInfo.GroupAbbrNo;
			var sourceSmimeSetting = sourceAddressInfo.SmimeSetting;
			var outSmimeSetting = outAddressInfo.SmimeSetting;
			outSmimeSetting.AddressNo = sourceSmimeSetting.AddressNo;
			outSmimeSetting.AddressType = sourceSmimeSetting.AddressType;
			outSmimeSetting.CertSize = sourceSmimeSetting.CertSize;
			outSmimeSetting.CertData = sourceSmimeSetting.CertData;
			outAddressInfo.SmimeData = sourceAddressInfo.SmimeData;
			var sourceFaxConfiguration = source.FaxConfiguration;
			var outFaxConfiguration = outDest.FaxConfiguration;
			var sourceNetworkFaxMode = sourceFaxConfiguration.NetworkFaxMode;
			var outNetworkFaxMode = outFaxConfiguration.NetworkFaxMode;
			outNetworkFaxMode.Model = sourceNetworkFaxMode.Model;
			var sourceFaxCommonMode = sourceFaxConfiguration.FaxCommonMode;
			var outFaxCommonMode = outFaxConfiguration.FaxCommonMode;
			outFaxCommonMode.FaxCapability = sourceFaxCommonMode.FaxCapability;
			var sourceCommLine = sourceFaxCommonMode.CommLine;
			var outCommLine = outFaxCommonMode.CommLine;
			outCommLine.IsAutoInfo = sourceCommLine.IsAutoInfo;
			outCommLine.Line = sourceCommLine.Line;
			outFaxCommonMode.IsOverseas = sourceFaxCommonMode.IsOverseas;
			outFaxCommonMode.IsEcmOFF = sourceFaxCommonMode.IsEcmOFF;
			outFaxCommonMode.IsV34ModemOFF = sourceFaxCommonMode.IsV34ModemOFF;
			var sourceInOutSide = sourceFaxCommonMode.InOutSide;
			var outInOutSide = outFaxCommonMode.InOutSide;
			outInOutSide.Enable = sourceInOutSide.Enable;
			outInOutSide.Side = sourceInOutSide.Side;
			outFaxCommonMode.NumberOfOriginal = sourceFaxCommonMode.NumberOfOriginal;
			outFaxCommonMode.IsCheck = sourceFaxCommonMode.IsCheck;
			var sourceFaxSendMode = sourceFaxConfiguration.FaxSendMode;
			var outFaxSendMode = outFaxConfiguration.FaxSendMode;
			outFaxSendMode.IsQuickSend = sourceFaxSendMode.IsQuickSend;
			outFaxSendMode.IsPasswordSend = sourceFaxSendMode.IsPasswordSend;
			outFaxSendMode.IsPollingSend = sourceFaxSendMode.IsPollingSend;
			outFaxSendMode.IsFCode = sourceFaxSendMode.IsFCode;
			outFaxSendMode.IdSend = sourceFaxSendMode.IdSend;
			var sourceTimer = sourceFaxSendMode.Timer;
			var outTimer = outFaxSendMode.Timer;
			outTimer.IsEnable = sourceTimer.IsEnable;
			var sourceTimeAccessValue = sourceTimer.TimeAccessValue;
			var outTimeAccessValue = outTimer.TimeAccessValue;
			outTimeAccessValue.Hour = sourceTimeAccessValue.Hour;
			outTimeAccessValue.Minute = sourceTimeAccessValue.Minute;
			outFaxSendMode.TxSUB = sourceFaxSendMode.TxSUB;
			outFaxSendMode.TxPWD = sourceFaxSendMode.TxPWD;
			var sourceFaxIfaxMode = sourceFaxConfiguration.IfaxMode;
			var outFaxIfaxMode = outFaxConfiguration.IfaxMode;
			var sourceCapability = sourceFaxIfaxMode.Capability;
			var outCapability = outFaxIfaxMode.Capability;
			outCapability.IfaxCapability = sourceCapability.IfaxCapability;
			var sourceResolutionCapability = sourceCapability.ResolutionCapability;
			var outResolutionCapability = outCapability.ResolutionCapability;
			// The source holds these resolution capabilities as strings, which ChengeBoolean turns
			// into flags, so an empty value becomes false.
			outResolutionCapability.IsResol200_100 = ChengeBoolean(sourceResolutionCapability.Resol200_100);
			outResolutionCapability.IsResol200_200 = ChengeBoolean(sourceResolutionCapability.Resol200_200);
			outResolutionCapability.IsResol300_300 = ChengeBoolean(sourceResolutionCapability.Resol300_300);
			outResolutionCapability.IsResol400_400 = ChengeBoolean(sourceResolutionCapability.Resol400_400);
			outResolutionCapability.IsResol600_600 = ChengeBoolean(sourceResolutionCapability.Resol600_600);
			var sourcePaperCapability = sourceCapability.PaperCapability;
			var outPaperCapability = outCapability.PaperCapability;
			outPaperCapability.IsFaxOriginalWidth1 = sourcePaperCapability.IsFaxOriginalWidth1;
			outPaperCapability.IsFaxOriginalWidth2 = sourcePaperCapability.IsFaxOriginalWidth2;
			outPaperCapability.IsFaxOriginalWidth3 = sourcePaperCapability.IsFaxOriginalWidth3;
			var sourceCompression = sourceCapability.Compression;
			var outCompression = outCapability.Compression;
			outCompression.IsMh = sourceCompression.IsMh;
			outCompression.IsMr = sourceCompression.IsMr;
			outCompression.IsMmr = sourceCompression.IsMmr;
			outCompression.IsJbig = sourceCompression.IsJbig;
			// The edit flag is mapped between the two versions' enums instead of being copied as a
			// raw value.
			outDest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			return dest;
		}

		//チェンジメソッド
		private static Boolean ChengeBoolean(string strParam)
		{
			// An empty string means unset and gives false instead of making the conversion throw.
			if (strParam == "")
			{
				return false;
			}
			else
			{
				// Convert.ToBoolean accepts "True" or "False" in any case, ignoring surrounding
				// whitespace, and returns false for null. Any other text, such as "1", throws
				// FormatException.
				return System.Convert.ToBoolean(strParam);
			}
		}

		/// <summary>
		/// Unlike CreateCollection, this converts every item, including those whose send mode is
		/// NotRegistered, so the result always has as many entries as sourceList.
		/// </summary>
		public static CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbrCollection sourceList)
		{
			var destList = new CAbbrCollection();

			foreach (DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbr Item in sourceList)
			{
				destList.Add(Convert(Item));
			}

			return destList;
		}

		/// <summary>
		/// The target first gets its defaults, so any field the reflection copy does not reach
		/// keeps its default value.
		/// </summary>
		public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbr source)
		{
			var dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr();

			dest.SetDefault(true);
			// Transfer takes its target as a ref object, so the entry is passed through an
			// object-typed local.
			object transferDest = dest;
			CTransferByReflection.Transfer(source, ref transferDest, CTransferByReflection.CopyMethod.PropToField);
			// The edit flag is set after the reflection copy, so the mapped value replaces
			// whatever the copy put there.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			return dest;
		}
	}
	
}
