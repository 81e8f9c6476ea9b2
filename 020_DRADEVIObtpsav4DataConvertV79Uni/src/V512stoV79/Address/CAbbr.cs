/*
 * Converts address-book entries of the DataObjectV512s model into V79 entries. CreateCollection
 * and MoveCollection both go through ConvertItem, and both skip sources whose send mode
 * IsEnableSendMode rejects. ConvertItem copies each field by hand, fixes the reference licence to
 * level mode and group "0", adjusts one fax flag combination and turns resolution strings into
 * booleans. Convert, by contrast, keeps every source item and fills a defaulted V79 item through
 * CTransferByReflection. MoveCollection overwrites existing destination items in place instead of
 * appending, pairing the destination's modified slots with source items in order.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V512stoV79.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V512stoV79.Address
{
	public class CAbbr
	{
		/// <summary>
		/// Builds a new collection in source order and drops entries whose send mode is
		/// NotRegistered or WebDav. For example, three source entries of which one uses WebDav
		/// yield two V79 items.
		/// </summary>
		public static CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection sourceList)
		{
			CAbbrCollection dest = new CAbbrCollection();
			foreach (DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr source in sourceList)
			{
				// destItem is reset to null on each pass, so ConvertItem allocates a new V79 item
				// for every entry instead of reusing the previous one.
				DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr destItem = null;
				if (IsEnableSendMode(source))
				{
					dest.Add(ConvertItem(source, ref destItem));
				}
			}
			return dest;
		}

		/// <summary>
		/// Overwrites existing destination items rather than adding new ones, and returns how many
		/// it overwrote. The targets are destination slots at or after intStartIndex whose EditFlag
		/// is Modified, filled in index order. They are filled by source items that are Registered
		/// or Modified and have an enabled send mode. Surplus sources are ignored and surplus
		/// targets are left unchanged.
		/// </summary>
		public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
		{
			int[] targetArray = null;
			int intArrayCount = 0;
			int intCopyCount = 0;
			// A start index past the last destination item skips all work and the method returns
			// 0.
			if (intStartIndex <= destList.Count - 1)
			{
				for (int i = intStartIndex; i <= destList.Count - 1; ++i)
				{
					switch (destList[i].EditFlag)
					{
						case CEnumDefine.EEditFlag.Modified:
							// The index array grows by one for each hit, so it holds the target
							// slots in ascending order. For a destList of 5 items with start 2,
							// where items 2 and 4 are Modified, targetArray becomes [2, 4].
							Array.Resize(ref targetArray, intArrayCount + 1);
							targetArray[intArrayCount] = i;
							++intArrayCount;
							break;
					}
				}
				// With no Modified target slot, the source list is not scanned at all and 0 is
				// returned.
				if (intArrayCount > 0)
				{
					foreach (DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr source in sourceList)
					{
						switch (source.EditFlag)
						{
							case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered:
							case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified:
								// Continuing the example, suppose there are three eligible
								// sources. The first overwrites destList[2] and the second
								// overwrites destList[4]. The third is skipped because
								// intCopyCount has reached 2, so the method returns 2.
								if (IsEnableSendMode(source) && intCopyCount < intArrayCount)
								{
									// dest refers to the item held in destList, so ConvertItem
									// writes into that item in place; the item's EditFlag is also
									// replaced by the source's converted flag.
									DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr dest = destList[targetArray[intCopyCount]];
									ConvertItem(source, ref dest);
									++intCopyCount;
								}
								break;
						}
					}
				}
			}
			return intCopyCount;
		}

		/// <summary>
		/// Asks the source for its send mode and rejects only NotRegistered and WebDav; any other
		/// value of the mode counts as sendable.
		/// </summary>
		private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr source)
		{
			DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.SendModeType mode = source.WhatIsMySendMode();
			switch (mode)
			{
				case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.SendModeType.NotRegistered:
				case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.SendModeType.WebDav:
					return false;
				default:
					return true;
			}
		}

		/// <summary>
		/// Fills dest, allocating it only when the caller passes null, and returns that same
		/// object. Nested objects such as SendConfiguration, FaxConfiguration and their sub-parts
		/// are written into, not replaced, so dest's existing sub-objects are reused. ReferLicence
		/// is the only nested object that gets replaced with a new one.
		/// </summary>
		public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr dest)
		{
			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr();
			}
			dest.AbbrNo = source.AbbrNo;
			dest.Name = source.Name;
			dest.SearchKey = source.SearchKey;
			dest.IsWellUse = source.IsWellUse;
			dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
			dest.ReferLicence = new CReferLicence();

			// The source's UseReferLicence and ReferGroupNo are not copied. The V79 licence is
			// fixed to "Level" mode with group "0", and only the possible level comes from the
			// source.
			dest.ReferLicence.UseReferLicence = "Level";
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dest.ReferLicence.ReferGroupNo = "0";
			// Every per-mode block below is copied whichever send mode is active, so values stored
			// for inactive modes carry over as well.
			dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
			dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
			dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
			dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
			dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
			dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
			dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
			dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
			dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
			// FTP, SMB and WebDav credentials are copied exactly as the source holds them, with no
			// conversion.
			dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
			dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
			dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
			dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
			dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
			dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
			dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
			dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
			dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
			dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
			dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
			dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
			dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
			dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
			dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
			dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
			dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
			dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
			dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
			dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
			dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
			dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
			dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
			dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
			dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
			dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
			dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
			dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
			dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
			dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
			dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
			dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
			
			dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
			dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
			dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
			dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
			dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
			dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
			dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
			// ECM off and V34 modem off are not kept together: when both are set, V34 modem off is
			// cleared. So source IsEcmOFF = true and IsV34ModemOFF = true gives dest IsEcmOFF =
			// true and IsV34ModemOFF = false. The check reads the already-copied destination
			// values, so it must stay after both assignments.
			if (dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF && dest.FaxConfiguration.FaxCommonMode.IsEcmOFF)
			{
				dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = false;
			}
			dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
			dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
			dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
			dest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
			dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
			dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
			dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
			dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
			dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
			dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
			dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
			dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
			dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
			dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
			dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
			// The source holds resolution capabilities as strings, and ChengeBoolean maps each one
			// to the matching V79 boolean flag.
			dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
			dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
			dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
			dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
			dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
			dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
			dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
			dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
			dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
			dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
			dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
			dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
			// EditFlag is set last, from CCommon.GetEditFlag, which turns the V512s flag value
			// into the V79 flag type.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			return dest;
		}

		/// <summary>
		/// Returns false for an empty string and otherwise defers to Convert.ToBoolean. That call
		/// accepts "True" or "False" in any letter case with surrounding white space, returns false
		/// for null, and throws FormatException for other text such as "1".
		/// </summary>
		private static bool ChengeBoolean(string strParam)
		{
			if (strParam == "")
			{
				return false;
			}
			return System.Convert.ToBoolean(strParam);
		}

		/// <summary>
		/// Unlike CreateCollection, keeps every source item, including NotRegistered and WebDav
		/// entries, and converts each one through the single-item Convert overload.
		/// </summary>
		public static CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection sourceList)
		{
			CAbbrCollection dest = new CAbbrCollection();
			foreach (DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr source in sourceList)
			{
				dest.Add(Convert(source));
			}
			return dest;
		}

		/// <summary>
		/// Starts from SetDefault(true) so that members the transfer leaves alone keep their
		/// defaults. It then has CTransferByReflection copy source values into dest in PropToField
		/// mode; obj holds the same reference as dest because Transfer takes an object by ref.
		/// </summary>
		public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr source)
		{
			DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr();
			dest.SetDefault(true);
			object obj = dest;
			CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);
			// EditFlag is reassigned after the transfer so the converted V79 flag replaces
			// whatever the transfer wrote into it.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			return dest;
		}
	}
}
