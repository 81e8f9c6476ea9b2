

/*
 * Converts V711 CAbbr address entries to their V61 form. CreateCollection builds a new list that
 * skips entries whose send mode is NotRegistered and copies each entry field by field through
 * ConvertItem. Convert builds a new list that keeps every entry and copies it by reflection.
 * MoveCollection instead writes Appended or Modified source entries into destination slots flagged
 * Deleted, pairing them in order. Every path maps the edit flag through this namespace's
 * CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV61.Address
{
    using System.Collections.Generic;
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV61.Common;


public class CAbbr
{

	/// <summary>
	/// CAbbrコレクション変換処理(全件リスト変換)
	/// </summary>
	/// <param name="sourceList">変換元リスト</param>
	/// <returns>変換後リスト</returns>
	/// <remarks></remarks>
	public static DataObjectV61.Device.Address.CAbbrCollection CreateCollection(DataObjectV711.Device.Address.CAbbrCollection sourceList)
	{

		// Destination entries are new objects. Skipped entries leave no gap, so destination
		// positions need not match source positions. An empty source gives an empty list.
		DataObjectV61.Device.Address.CAbbrCollection destList = new DataObjectV61.Device.Address.CAbbrCollection();

		foreach (DataObjectV711.Device.Address.CAbbr source in sourceList)
		{
			//送信モードではなくなったアドレスはコレクションから取り除く
			if (IsEnableSendMode(source))
			{
				DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.CAbbr refNull1 = null;
				// refNull1 is null, so ConvertItem creates the entry.
				destList.Add(ConvertItem(source, ref refNull1));
			}
		}

		return destList;

	}

	/// <summary>
	/// CAbbrコレクション移送処理(更新リストの単純移送)
	/// </summary>
	/// <param name="sourceList">変換元リスト</param>
	/// <param name="destList">更新リスト</param>
	/// <param name="intStartIndex">リスト先頭インデックスNo</param>
	/// <returns>リスト件数</returns>
	/// <remarks></remarks>
	public static int MoveCollection(DataObjectV711.Device.Address.CAbbrCollection sourceList, ref DataObjectV61.Device.Address.CAbbrCollection destList, int intStartIndex)
	{

		int intIndexOrig = default(int);
		// Number of Deleted slots found from intStartIndex on; it is also the length of intArr.
		int intCount = 0;
		// Ascending indexes of those slots; it stays null while none is found.
		int[] intArr = null;
		// Next read position in intArr and, at the end, the number of slots filled.
		int intIndexSource = 0;

		// Nothing is done and 0 is returned when intStartIndex is past the last index. With
		// Count 5, a start of 0 to 4 proceeds.
		if (intStartIndex <= destList.Count - 1)
		{
			for (intIndexOrig = intStartIndex; intIndexOrig <= destList.Count - 1; intIndexOrig++)
			{
				//対象はDestにあって、SourceにないAddress(元となったAddressが削除された)。
				//またはお気にいり一覧で、かつ送信モードでなくなったAddressがあった場合。
				switch (destList[intIndexOrig].EditFlag)
				{
					// Only Deleted slots are reused. Slots with any other flag are kept as they
					// are.
					case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted:
						System.Array.Resize(ref intArr, intCount + 1);
						intArr[intCount] = intIndexOrig;
						intCount = intCount + 1;
				    break;
				}
			}
			if (intCount > 0)
			{
				foreach (DataObjectV711.Device.Address.CAbbr source in sourceList)
				{
					// This break is outside the switch, so it leaves the foreach and scanning
					// stops as soon as every collected slot is filled.
					if (intIndexSource >= intCount) break;
					switch (source.EditFlag)
					{
						// Only Appended or Modified sources with a registered send mode take a
						// slot. For example, take Deleted slots 1 and 3 and the sources Modified,
						// Appended with send mode NotRegistered, Deleted, Appended. The first
						// source goes to slot 1, the next two are skipped, the last goes to slot
						// 3, and 2 is returned.
						case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
						case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
							if (IsEnableSendMode(source))
							{
								//【VISDMパラ対策】
								//動的配列のインデックスに+1を加算し、
								//配列の要素を作成する場合、VISDMのコードチェックでエラーになる
								//一時データに格納してから、配列に格納するようにする
								DataObjectV61.Device.Address.CAbbr item = destList[intArr[intIndexSource]];
								ConvertItem(source, ref item);
								// ConvertItem fills a non-null slot in place but creates a new
								// object when the slot holds null. Storing item back keeps such a
								// new object in the list.
								destList[intArr[intIndexSource]] = item;
								intIndexSource = intIndexSource + 1;
							}
					    break;
					}
				}
			}
		}
		// A value below the slot count means the source ran out of qualifying entries. The
		// remaining Deleted slots stay as they were.
		return intIndexSource;

	}

	/// <summary>
	/// 送信モードであるか否か
	/// </summary>
	/// <returns>送信モードであればTrue</returns>
	private static bool IsEnableSendMode(DataObjectV711.Device.Address.CAbbr source)
	{

		// Only NotRegistered counts as having no send mode; every other value returned by
		// WhatIsMySendMode gives true.
		switch (source.WhatIsMySendMode())
		{
			case DataObjectV711.Device.Common.CEnumDefine.SendModeType.NotRegistered:
				return false;

			    break;
			default:
				return true;
		    break;
		}

	}

	/// <summary>
	/// アイテム変換処理
	/// </summary>
	/// <param name="source">変換元</param>
	/// <param name="dest">変換先(項目を追加する場合)</param>
	/// <returns></returns>
	public static DataObjectV61.Device.Address.CAbbr ConvertItem(DataObjectV711.Device.Address.CAbbr source, ref DataObjectV61.Device.Address.CAbbr dest)
	{

		// A new object is made only when dest is null. Otherwise the caller's object is filled in
		// place and returned.
		if (dest == null)
		{
			dest = new DataObjectV61.Device.Address.CAbbr();
		}

			dest.AbbrNo = source.AbbrNo;
			dest.Name = source.Name;
			dest.SearchKey = source.SearchKey;
			dest.IsWellUse = source.IsWellUse;
			dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

			// ReferLicence is always replaced. The mode is fixed to "Level" and ReferGroupNo to
			// "0", and only ReferPossibleLevel is taken from the source's ReferLicence.
			dest.ReferLicence = new DataObjectV61.Device.Address.Parameter.CReferLicence();
			dest.ReferLicence.UseReferLicence = "Level";
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dest.ReferLicence.ReferGroupNo = "0";

				// ReferLicence is the only nested object created in this method.
				// SendConfiguration, FaxConfiguration and their sub-objects must already exist on
				// both source and dest, or these assignments throw NullReferenceException.
				dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
					dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
						dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
					dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
					dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

				dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
					dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
						dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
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

							// The resolution flags are strings on the V711 side and booleans on
							// the V61 side, so ChengeBoolean converts each one.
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

			//編集区分変換
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

		return dest;
	}

	/// <summary>
	/// 文字列を論理値に変換します。
	/// </summary>
	/// <param name="strParam"></param>
	/// <returns></returns>
	/// <remarks></remarks>
	private static bool ChengeBoolean(string strParam)
	{
		// An empty string is mapped to false first, because Convert.ToBoolean would throw
		// FormatException on it. Other input follows Convert.ToBoolean: "true" or " False " are
		// accepted case-insensitively, with surrounding white space ignored. Null gives false, and
		// text such as "1" throws FormatException.
		if (strParam == "")
		{
			return false;
		}

		return System.Convert.ToBoolean(strParam);

	}

	/// <summary>
	/// CAbbrコレクション変換処理
	/// </summary>
	/// <param name="sourceList">変換元</param>
	/// <returns></returns>
	public static DataObjectV61.Device.Address.CAbbrCollection Convert(DataObjectV711.Device.Address.CAbbrCollection sourceList)
	{
		// Unlike CreateCollection, this keeps every entry, including those whose send mode is
		// NotRegistered. Each entry is copied by reflection instead of field by field.
		DataObjectV61.Device.Address.CAbbrCollection dest = new DataObjectV61.Device.Address.CAbbrCollection();

		foreach (DataObjectV711.Device.Address.CAbbr item in sourceList)
		{
			dest.Add(Convert(item));
		}

		return dest;
	}

	/// <summary>
	/// CAbbr変換処理
	/// </summary>
	/// <param name="source">変換元</param>
	/// <returns></returns>
	public static DataObjectV61.Device.Address.CAbbr Convert(DataObjectV711.Device.Address.CAbbr source)
	{
		DataObjectV61.Device.Address.CAbbr dest = new DataObjectV61.Device.Address.CAbbr();
		// Defaults are applied before the transfer, so any property the transfer copies ends up
		// with the source value.
		dest.SetDefault(true);

		//リフレクションデータ移送
		object obj = dest;
		// Transfer takes a ref object, hence the obj variable. obj is not read back afterwards,
		// and the object created here is the one returned. EditFlag is set after the transfer, so
		// the converted flag is the value the result keeps.
		CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToProp);

		//編集区分変換
		dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

		return dest;
	}

}

}
