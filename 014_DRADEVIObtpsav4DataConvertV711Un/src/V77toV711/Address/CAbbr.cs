/*
 * Converts V77 address-book entries into V711 ones. CreateCollection builds a new collection of
 * the entries that have a registered send mode. MoveCollection overwrites chosen existing V711
 * entries in place. Both use ConvertItem, which copies send, fax and Internet fax settings field
 * by field, maps the edit flag and resets the refer licence to a fixed level mode. The Convert
 * overloads work differently: they convert every entry without the send-mode filter, starting from
 * V711 defaults and copying fields by reflection.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V77toV711.Address
{
	using System;
	using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;
	using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter;
	using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;
	using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V77toV711.Common;

	/// <summary>
	/// CAbbrクラス
	/// </summary>
	public class CAbbr
	{
		#region Public Method

		/// <summary>
		/// コレクションの生成を行う
		/// </summary>
		/// <param name="sourceList">変換前のコレクション</param>
		/// <returns>変換後のコレクション</returns>
		public static CAbbrCollection CreateCollection(DataObjectV77.Device.Address.CAbbrCollection sourceList)
		{
			CAbbrCollection _Collection = new CAbbrCollection();

			foreach (DataObjectV77.Device.Address.CAbbr _Abbr in sourceList)
			{
				// _Item is reset to null on each pass, so ConvertItem creates a new V711 entry
				// rather than overwriting the previous one.
				DataObjectV711.Device.Address.CAbbr _Item = null;

				// Entries whose send mode is NotRegistered are dropped. The result can therefore
				// be shorter than sourceList, and its positions need not line up with the source.
				if (IsEnableSendMode(_Abbr))
				{ 
					_Collection.Add(ConvertItem(_Abbr, ref _Item));
				}
			}
			return _Collection;
		}

		/// <summary>
		/// コレクションの移行を行う
		/// </summary>
		/// <param name="sourceList">変換前のコレクション</param>
		/// <param name="destList">変換後のコレクション</param>
		/// <param name="intStartIndex">コピー開始位置</param>
		/// <returns>コピーした数</returns>
		public static int MoveCollection(DataObjectV77.Device.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
		{
			// intEditIndex lists the target slot indices and intEditExistCount is how many there
			// are. intDestIndex counts the slots written and is returned.
			int intEditExistCount = 0;
			int[] intEditIndex = null;
			int intDestIndex = 0;
			int count = 0;

			// _DestList refers to the same collection as destList, so the entries converted below
			// change destList's items in place.
			CAbbrCollection _DestList = destList;

			// Returns 0 when the start index is past the last target index; a start on the
			// final element still copies into it. With Count 5, a start of 5 stops here.
			if (intStartIndex > _DestList.Count - 1)
			{
				return count;
			}

			// 編集フラグ付きの項目件数取得テーブルを作成
			for (int index = intStartIndex; index <= _DestList.Count - 1; index++)
			{
				// From intStartIndex to the end, a slot is a target when its V711 flag is Appended
				// or Modified. Example: Count 5, start 1, flags Registered, Modified, Appended,
				// Deleted at indices 1 to 4 give intEditIndex {2, 3}.
				CEnumDefine.EEditFlag enumEditFlag = _DestList[index].EditFlag;
				if ((enumEditFlag == CEnumDefine.EEditFlag.Appended) ||
					(enumEditFlag == CEnumDefine.EEditFlag.Modified))
				{
					// Array.Resize on a null array creates a one-element array. The table grows by
					// one per target slot and stays null when none is found, which the count check
					// below guards.
					Array.Resize(ref intEditIndex, intEditExistCount + 1);
					intEditIndex[intEditExistCount] = index;
					intEditExistCount++;
				}
			}

			// 編集フラグ付きの項目が存在するか
			if (0 < intEditExistCount)
			{
				// Source entries are read in order. One is used only if its V77 flag is Registered
				// or Deleted and its send mode is not NotRegistered. Continuing the example, if
				// the first three sources qualify, the first two fill slots 2 and 3, the loop
				// stops, and 2 is returned.
				foreach (DataObjectV77.Device.Address.CAbbr _Abbr in sourceList)
				{
					// Stops once every target slot is filled, which also keeps intDestIndex inside
					// the bounds of intEditIndex.
					if (intDestIndex >= intEditExistCount) break;
					DataObjectV77.Device.Common.CEnumDefine.EEditFlag enumEditFlag = _Abbr.EditFlag;
					if ((enumEditFlag == DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Registered)
						|| (enumEditFlag == DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Registered)
						|| (enumEditFlag == DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Deleted))
					{
						if (IsEnableSendMode(_Abbr) == true)
						{
							// Qualifying source entries beyond the edited target slots are not
							// written.
							DataObjectV711.Device.Address.CAbbr _DestItem = _DestList[intEditIndex[intDestIndex]];
							// ConvertItem receives the existing slot object and fills it instead
							// of creating one. Fields that ConvertItem does not assign keep the
							// slot's old values.
							ConvertItem(_Abbr, ref _DestItem);
							intDestIndex++;
						}
					}
				}
			}
			return intDestIndex;
		}


		/// <summary>
		/// 宛先情報のコンバート有無判定を行う
		/// </summary>
		/// <param name="source">変換前のテーブルアイテム</param>
		/// <returns>宛先有り無し</returns>
		private static bool IsEnableSendMode(DataObjectV77.Device.Address.CAbbr source)
		{
			// Returns false only when the V77 entry reports NotRegistered as its send mode; every
			// other mode counts as sendable.
			DataObjectV77.Device.Common.CEnumDefine.SendModeType enumSendMode = source.WhatIsMySendMode();
			
			if ((enumSendMode == DataObjectV77.Device.Common.CEnumDefine.SendModeType.NotRegistered) ||
				(enumSendMode == DataObjectV77.Device.Common.CEnumDefine.SendModeType.NotRegistered) ||
				(enumSendMode == DataObjectV77.Device.Common.CEnumDefine.SendModeType.NotRegistered))
			{
				return false;
			}

			return true;
		}

		/// <summary>
		/// 1宛先情報を変換する
		/// </summary>
		/// <param name="dest">変換後の通信テーブルアイテム</param>
		/// <param name="source">変換前の通信テーブルアイテム</param>
		/// <returns>変換後の通信テーブルアイテム</returns>
		public static DataObjectV711.Device.Address.CAbbr ConvertItem(DataObjectV77.Device.Address.CAbbr source, ref DataObjectV711.Device.Address.CAbbr dest)
		{
			// A null dest is replaced through the ref parameter with a new entry, so the caller
			// sees the created object. Otherwise the given entry is updated in place.
			if (dest == null)
			{
				dest = new DataObjectV711.Device.Address.CAbbr();
			}

			DataObjectV711.Device.Address.CAbbr _Abbr = dest;

			_Abbr.AbbrNo = source.AbbrNo;
			_Abbr.Name = source.Name;
			_Abbr.SearchKey = source.SearchKey;
			_Abbr.IsWellUse = source.IsWellUse;
			_Abbr.EnableCommunicationSetting = source.EnableCommunicationSetting;

			// ReferLicence
			_Abbr.ReferLicence = new CReferLicence();
			// A new refer licence is installed on every call. The mode is always "Level" and the
			// group is always "0"; only the permitted level comes from the source.
			_Abbr.ReferLicence.UseReferLicence = "Level";
			_Abbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			_Abbr.ReferLicence.ReferGroupNo = "0";

			// SendConfiguration
			CSendConfiguration _SendConfiguration = _Abbr.SendConfiguration;
			// From here on, values are written into sub-objects that dest already holds, such as
			// the send configuration, address info and fax configuration. Those must exist, and
			// only the fields listed change.
			_SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

			// NotificationMode
			CNotificationMode _NotificationMode = _SendConfiguration.NotificationMode;
			_NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
			_NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

			// EmailInfo
			CEmailInfo _EmailInfo = _SendConfiguration.EmailInfo;
			_EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
			_EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

			// TargetAddressType
			_SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

			// AddressInfo
			CAddressInfo _AddressInfo = _SendConfiguration.AddressInfo;
			// The address info keeps one group of fields for each send mode, and every group is
			// copied whichever SendMode is set.
			_AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
			_AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

			// FtpServerMode
			CFtpServerMode _FtpServerMode = _AddressInfo.FtpServerMode;
			_FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
			_FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
			_FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
			_FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
			_FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
			_FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
			_FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
			_FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

			// SmbMode
			CSmbMode _SmbMode = _AddressInfo.SmbMode;
			_SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
			_SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
			_SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
			_SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

			// BoxMode				
			CBoxMode _BoxMode = _AddressInfo.BoxMode;
			_BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
			_BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

			// FaxMode
			_AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

			// IfaxMode
			_AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

			// SipFaxMode
			_AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

			// IPAddressFaxMode
			CIPAddressFaxMode _IPAddressFaxMode = _AddressInfo.IPAddressFaxMode;
			_IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
			_IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

			// WebDavMode
			CWebDavMode _WebDavMode = _AddressInfo.WebDavMode;
			_WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
			_WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
			_WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
			_WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
			_WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
			_WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
			_WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

			// AddressInfo
			_AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
			_AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

			// SmimeSetting
			_AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
			_AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
			_AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
			_AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

			// SmimeData
			_AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

			// FaxConfiguration

			// NetworkFaxMode
			CFaxConfiguration _FaxConfiguration = _Abbr.FaxConfiguration;
			_FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

			// FaxCommonMode
			CFaxCommonMode _FaxCommonMode = _FaxConfiguration.FaxCommonMode;
			_FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
			_FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
			_FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
			_FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
			_FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
			_FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
			_FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
			_FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
			_FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
			_FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

			// FaxSendMode
			CFaxSendMode _FaxSendMode = _FaxConfiguration.FaxSendMode;
			_FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
			_FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
			_FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
			_FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
			_FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
			_FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
			_FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
			_FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
			_FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
			_FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

			// IfaxMode
			CCapability _Capability = _FaxConfiguration.IfaxMode.Capability;
			_Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

			// ResolutionCapability
			CResolutionCapability _ResolutionCapability = _Capability.ResolutionCapability;
			// The V77 resolution flags are strings and are turned into booleans by ChengeBoolean.
			// The other capability flags are copied as they are.
			_ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
			_ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
			_ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
			_ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
			_ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

			// PaperCapability
			CPaperCapability _PaperCapability = _Capability.PaperCapability;
			_PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
			_PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
			_PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

			// Compression
			CCompression _Compression = _Capability.Compression;
			_Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
			_Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
			_Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
			_Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

			// The edit flag is mapped to the V711 enum after all other fields, so the item's state
			// matches the source.
			_Abbr.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}

		/// <summary>
		/// 文字列をboolにして帰ってくる
		/// </summary>
		/// <param name="strParam"></param>
		/// <returns></returns>
		private static bool ChengeBoolean(string strParam)
		{
			// An empty string is treated as false up front, because System.Convert.ToBoolean
			// throws FormatException for it. Other text must read True or False (case-insensitive,
			// surrounding spaces allowed), or the same exception is thrown. A null string returns
			// false.
			if (strParam == "")
			{
				return false;
			}
			return System.Convert.ToBoolean(strParam);
		}

		/// <summary>
		/// 変換後の通信テーブルを生成して、変換前の通信テーブルから移動する。
		/// </summary>
		/// <param name="sourceList">変換前の通信テーブル</param>
		/// <returns>変換後の通信テーブル</returns>
		public static CAbbrCollection Convert(DataObjectV77.Device.Address.CAbbrCollection sourceList)
		{
			// Unlike CreateCollection, every source entry is converted, NotRegistered ones
			// included, so the result has one entry per source entry in the same order.
			CAbbrCollection _Collection = new CAbbrCollection();

			foreach (DataObjectV77.Device.Address.CAbbr _Abbr in sourceList)
			{
				_Collection.Add(Convert(_Abbr));
			}
			return _Collection;
		}

		/// <summary>
		/// 1通信テーブル情報を変換する
		/// </summary>
		/// <param name="source">変換前の通信テーブルアイテム</param>
		/// <returns>変換後の通信テーブルアイテム</returns>
		public static DataObjectV711.Device.Address.CAbbr Convert(DataObjectV77.Device.Address.CAbbr source)
		{
			DataObjectV711.Device.Address.CAbbr dest = new DataObjectV711.Device.Address.CAbbr();
			// Defaults are set first so that fields the reflection copy does not match keep their
			// V711 defaults.
			dest.SetDefault(true);
			// Transfer's ref parameter is typed Object, so the entry is passed through an Object
			// variable that refers to the same instance.
			Object _dest = dest;
			CTransferByReflection.Transfer(source, ref _dest, CTransferByReflection.CopyMethod.FieldToField);
			// The edit flag is set again after the copy, so the mapped V711 value replaces anything
			// the field copy wrote.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}

		#endregion
	}
}
