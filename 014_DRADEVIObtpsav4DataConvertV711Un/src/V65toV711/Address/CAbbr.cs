
/*
 * Converts address-book abbreviation entries from the V65 data objects to the V711 ones.
 * CreateCollection and MoveCollection accept only entries whose send mode IsEnableSendMode reports
 * as registered. Both pass accepted entries to ConvertItem, which copies the send and fax settings
 * field by field and sets a fixed level-based refer licence. MoveCollection writes accepted
 * changed entries into existing destination entries flagged Appended or Modified, filling them in
 * place. The two Convert methods form a separate path that copies properties by reflection onto a
 * defaulted entry and apply no send-mode filter.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V65toV711.Address
{

public class CAbbr
{

	/// <summary>
	/// Entries with no registered send mode are dropped, so the result can be shorter than
	/// sourceList. Kept entries stay in source order.
	/// </summary>
	public static DataObjectV711.Device.Address.CAbbrCollection CreateCollection(DataObjectV65.Device.Address.CAbbrCollection sourceList)
	{

		DataObjectV711.Device.Address.CAbbrCollection destColl = new DataObjectV711.Device.Address.CAbbrCollection();
		foreach (DataObjectV65.Device.Address.CAbbr tmpSource in sourceList)
		{
			if ((IsEnableSendMode(tmpSource)))
			{
				// A null ref variable, declared anew for each entry, makes ConvertItem create a
				// separate new entry every time.
				DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CAbbr refNull1 = null;
				destColl.Add(ConvertItem(tmpSource, ref refNull1));

			}
		}
		return destColl;

	}

	public static int MoveCollection(DataObjectV65.Device.Address.CAbbrCollection sourceList, ref DataObjectV711.Device.Address.CAbbrCollection destList, int intStartIndex)
	{

		// intIndexList holds the destList positions that may be overwritten, in ascending order.
		// intAbbrCount counts the entries written and is the value returned.
		int[] intIndexList = null;
		int intCount = 0;
		int intAbbrCount = 0;

		// Search Add or Edit item

			if (intStartIndex <= (destList.Count - 1))
			{
				for (int i = intStartIndex; i <= (destList.Count - 1); i++)
				{
					// Only Appended and Modified destination entries become slots. Example: with
					// intStartIndex 0, Appended at position 1 and Modified at position 3,
					// intIndexList is {1, 3}.
					switch ((destList[i].EditFlag))
					{
						case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
						case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
							System.Array.Resize(ref intIndexList, intCount + 1);
							intIndexList[intCount] = i;
							intCount += 1;
					    break;
					}
				}

				if (intCount > 0)
				{
					// Move Item to destList
					foreach (DataObjectV65.Device.Address.CAbbr sourceItem in sourceList)
					{
						// This break sits outside the switch, so it ends the loop once every slot
						// is filled, and the remaining source entries are not read.
						if (intAbbrCount >= intCount) break;
						// Modified, Appended and Registered sources qualify. Continuing the
						// example, a Registered source followed by a Modified one, both with a
						// registered send mode, fill slots 1 and 3, and the method returns 2. A
						// qualifying flag without a registered send mode is skipped and uses no
						// slot.
						switch ((sourceItem.EditFlag))
						{
							case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified:
							case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended:
							case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered:
								if ((IsEnableSendMode(sourceItem)))
								{
									// Accepted source entries beyond the slots found above are not
									// written. The slot was just read, so it is not Nothing and
									// ConvertItem fills it in place. Its EditFlag is replaced by the one
									// derived from the source.
									{ var refItem = destList[intIndexList[intAbbrCount]]; ConvertItem(sourceItem, ref refItem); destList[intIndexList[intAbbrCount]] = refItem; }
									intAbbrCount += 1;
								}
						    break;
						}
					}
				}
			}


		// The result is 0 when intStartIndex is past the end or no slot exists; otherwise it runs
		// up to the number of slots.
		return intAbbrCount;
	}

	/// <summary>
	/// Returns false only when WhatIsMySendMode reports NotRegistered; any other mode counts as
	/// usable.
	/// </summary>
	private static bool IsEnableSendMode(DataObjectV65.Device.Address.CAbbr source)
	{

		DataObjectV65.Device.Common.CEnumDefine.SendModeType compare = source.WhatIsMySendMode();
		if ((compare == DataObjectV65.Device.Common.CEnumDefine.SendModeType.NotRegistered  || compare == DataObjectV65.Device.Common.CEnumDefine.SendModeType.NotRegistered || compare == DataObjectV65.Device.Common.CEnumDefine.SendModeType.NotRegistered))
		{
			return false;
		}
		return true;

	}

	/// <summary>
	/// Copies a V65 entry into dest, creating dest when the ref argument is null and passing the
	/// new object back through ref. The nested send and fax parts are written in place on dest;
	/// ReferLicence is the only part that is replaced.
	/// </summary>
	public static DataObjectV711.Device.Address.CAbbr ConvertItem(DataObjectV65.Device.Address.CAbbr source, ref DataObjectV711.Device.Address.CAbbr dest)
	{

		if ((dest == null))
		{
			dest = new DataObjectV711.Device.Address.CAbbr();
		}

			dest.AbbrNo = source.AbbrNo;
			dest.Name = source.Name;
			dest.SearchKey = source.SearchKey;
			dest.IsWellUse = source.IsWellUse;
			dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

			// The refer licence is rebuilt as level-based with group "0", keeping only the
			// source's possible level. Any licence that dest held before is discarded.
			dest.ReferLicence = new DataObjectV711.Device.Address.Parameter.CReferLicence();
			dest.ReferLicence.UseReferLicence = "Level";
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dest.ReferLicence.ReferGroupNo = "0";

				dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

					dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
					dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
					dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
					dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
				dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
					dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
					dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
						// The FTP, SMB, box, fax, WebDAV and other per-mode address fields are all
						// copied whatever SendMode says, so modes that are not in use also carry
						// their source values.
						dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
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
						dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
						dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
						dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
						dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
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
						// The V65 resolution flags are strings and go through ChengeBoolean, while
						// the V711 flags are booleans.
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
			// The edit flag is mapped through CCommon.GetEditFlag after all the data fields have
			// been copied.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);


		return dest;

	}


	/// <summary>
	/// An empty string gives false. Any other text goes to Convert.ToBoolean, which accepts "True"
	/// or "False" in any letter case, returns false for null and throws FormatException for
	/// anything else. Example: "true" gives true, and "" gives false.
	/// </summary>
	private static bool ChengeBoolean(string strParam)
	{

		if (strParam == "")
		{
			return false;
		}
		return System.Convert.ToBoolean(strParam);

	}


#region [Before OriginalDevice Version]

	/// <summary>
	/// Converts every entry through the reflection-based Convert with no send-mode filter, so the
	/// result has one entry for each source entry.
	/// </summary>
	public static DataObjectV711.Device.Address.CAbbrCollection Convert(DataObjectV65.Device.Address.CAbbrCollection sourceList)
	{

		DataObjectV711.Device.Address.CAbbrCollection destColl = new DataObjectV711.Device.Address.CAbbrCollection();
		foreach (DataObjectV65.Device.Address.CAbbr tmpSource in sourceList)
		{
			destColl.Add(Convert(tmpSource));
		}
		return destColl;

	}

	public static DataObjectV711.Device.Address.CAbbr Convert(DataObjectV65.Device.Address.CAbbr source)
	{

		//'Default
		DataObjectV711.Device.Address.CAbbr ret = new DataObjectV711.Device.Address.CAbbr();
		// SetDefault(true) runs before the copy, so any property the reflection copy does not set
		// keeps its default value.
		ret.SetDefault(true);

		//'Conbvert
		{ object refObj = ret; CTransferByReflection.Transfer(source, ref refObj, CTransferByReflection.CopyMethod.PropToProp); }

		// EditFlag is set after the reflection copy, so the mapped value replaces anything the
		// copy put there.
		ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

		return ret;

	}

#endregion

}
}
