
/*
 * Converts CAbbr, CGroupAbbr and CProgramKey objects, and collections of them, from the
 * DataObjectV711 types to the DataObjectV40 types, one item at a time. CAbbr has two paths.
 * CreateCollection and MoveCollection filter items by send mode through IsEnableSendMode and copy
 * fields explicitly through ConvertItem. Convert takes every item and copies it by reflection.
 * MoveCollection fills existing destination slots whose edit flag is Deleted or NotRegistered
 * instead of appending. Every converted item gets its EditFlag from CCommon.GetEditFlag after the
 * other fields are set, and no member keeps state between calls.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV40.Address
{
    using System.Xml.Serialization;
    using DRADEVIO.bt.psa.v4;


	/// <summary>
	/// Static CAbbr conversion helpers. Items reach CreateCollection and MoveCollection only when
	/// IsEnableSendMode accepts them, while Convert takes every item.
	/// </summary>
	public class CAbbr
	{

		/// <summary>
		/// Builds a new V40 collection that holds, in source order, only the items whose send mode
		/// IsEnableSendMode accepts. An empty or fully filtered source gives an empty collection,
		/// not null.
		/// </summary>
		public static DataObjectV40.Device.Address.CAbbrCollection CreateCollection(DataObjectV711.Device.Address.CAbbrCollection sourceList)
		{

			DataObjectV40.Device.Address.CAbbrCollection destAbbrCollection = new DataObjectV40.Device.Address.CAbbrCollection();

			foreach (DataObjectV711.Device.Address.CAbbr sourceAbbr in sourceList)
			{

				if (IsEnableSendMode(sourceAbbr))
				{
					// Passing null by ref makes ConvertItem create a fresh destination object, so
					// each added item is a new instance.
					DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr refNull1 = null;
					destAbbrCollection.Add(ConvertItem(sourceAbbr, ref refNull1));
				}

			}

			return destAbbrCollection;

		}

		/// <summary>
		/// Writes converted source items into existing destList slots, at or after intStartIndex,
		/// whose EditFlag is Deleted or NotRegistered, and returns how many slots it filled;
		/// destList.Count never changes. Example: flags [other, Deleted, other, NotRegistered] with
		/// intStartIndex 1 give free slots {1, 3}. Sources A Registered, B deleted, C Modified but
		/// in WebDav mode, and D Appended then put A in slot 1 and D in slot 3, and the method
		/// returns 2.
		/// </summary>
		public static int MoveCollection(DataObjectV711.Device.Address.CAbbrCollection sourceList, ref DataObjectV40.Device.Address.CAbbrCollection destList, int intStartIndex)
		{

			int i = default(int);
			int intStartNoIndex = default(int);
			// Positions of the free slots in ascending order. The array stays null when no free
			// slot is found, and the check on intStartNoIndex keeps that null from being read.
			int[] intArrayIndex = null;
			// Number of free slots found, which is also the next write position in intArrayIndex.
			intStartNoIndex = 0; //Nextコレクション要素数
			// Also the read position in intArrayIndex, so the n-th accepted source item goes to
			// the n-th free slot.
			int intMoveCount = 0; //移行した数
			// The scan runs only when intStartIndex is not past the last index. With an empty
			// destList, nothing is moved and 0 is returned.
			if (intStartIndex <= destList.Count - 1)
			{

				//開始インデックスが、現在のコレクション要素数より小さい場合
				for (i = intStartIndex; i <= destList.Count - 1; i++)
				{

					switch (destList[i].EditFlag)
					{
						case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted:
						case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
							// Array.Resize on a null array allocates one of the requested size, so
							// the first hit creates the array and each later hit grows it by one
							// element.
							System.Array.Resize(ref intArrayIndex, intStartNoIndex + 1);
							intArrayIndex[intStartNoIndex] = i;
							intStartNoIndex += 1;
					    break;
					}

				}

				// With no free slots, no source item is read and 0 is returned.
				if (intStartNoIndex > 0)
				{
					//おくれるデータが、存在する場合

					foreach (DataObjectV711.Device.Address.CAbbr sourceAbbr in sourceList)
					{

						// Stops once every free slot is filled. Surplus source items are dropped,
						// not appended.
						if (intMoveCount >= intStartNoIndex) break;
						// Source items with any other flag are skipped and use no slot.
						switch (sourceAbbr.EditFlag)
						{
							case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
							case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
							case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:

								// An item rejected by send mode also uses no slot, so the next
								// accepted item takes this slot. ConvertItem overwrites the
								// existing destination object in place, and the result is stored
								// back at the same index.
								if (IsEnableSendMode(sourceAbbr))
								{
									{ var refItem = destList[intArrayIndex[intMoveCount]]; ConvertItem(sourceAbbr, ref refItem); destList[intArrayIndex[intMoveCount]] = refItem; }
									intMoveCount += 1;
								}

						    break;
						}

					}

				}

			}
			// Ranges from 0 up to the number of free slots found.
			return intMoveCount;

		}

		/// <summary>
		/// Returns false for the NotRegistered and WebDav send modes and true for any other value
		/// of WhatIsMySendMode. Only these two modes keep an item out of CreateCollection and
		/// MoveCollection.
		/// </summary>
		private static bool IsEnableSendMode(DataObjectV711.Device.Address.CAbbr source)
		{

			switch (source.WhatIsMySendMode())
			{

				case DataObjectV711.Device.Common.CEnumDefine.SendModeType.NotRegistered:
					return false;
				    break;
				case DataObjectV711.Device.Common.CEnumDefine.SendModeType.WebDav:
					return false;
				    break;
				default:
					return true;

			    break;
			}

		}

		/// <summary>
		/// Copies the V711 fields into dest one by one and returns dest. A null dest is replaced by
		/// a new object; otherwise the existing object is overwritten and returned. Nested objects
		/// such as SendConfiguration, AddressInfo and FaxConfiguration are written into, not
		/// created, so they must already exist on dest. Only ReferLicence is replaced with a new
		/// object.
		/// </summary>
		public static DataObjectV40.Device.Address.CAbbr ConvertItem(DataObjectV711.Device.Address.CAbbr source, ref DataObjectV40.Device.Address.CAbbr dest)
		{
			if (dest == null)
			{
				dest = new DataObjectV40.Device.Address.CAbbr();
			}

				dest.AbbrNo = source.AbbrNo;
				dest.Name = source.Name;
				dest.SearchKey = source.SearchKey;
				dest.IsWellUse = source.IsWellUse;
				dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
				// ReferLicence is rebuilt rather than copied. UseReferLicence is fixed to "Level",
				// ReferGroupNo is fixed to "0", and only ReferPossibleLevel comes from the source.
				dest.ReferLicence = new DataObjectV40.Device.Address.Parameter.CReferLicence();
				dest.ReferLicence.UseReferLicence = "Level";
				dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel; //CF2-2076対応(2608から2625へ仕様変更)
				dest.ReferLicence.ReferGroupNo = "0";

				//送信設定

					dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

					//通知モード
						dest.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;

						//E-Mail

							dest.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;



						dest.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
						dest.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

					// The address settings below are copied for every mode, whatever SendMode
					// says, so dest keeps each mode's values and not only those of the active
					// mode.
					dest.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

					//アドレス

						dest.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

						//E-Mail

							dest.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;


						//ftp

							dest.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
							dest.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
							dest.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
							dest.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
							dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
							dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
							dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
							dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;


						//SMB

							dest.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
							dest.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
							dest.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
							dest.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;


						//Box

							dest.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
							dest.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;


						//Fax

							dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;


						//I-FAX

							dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;


						//SipFax

							dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;


						//IPAddressFaxMode

							dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
							dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;


						//WebDav

							dest.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
							dest.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
							dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
							dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
							dest.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
							dest.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
							dest.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;


						// These copies come after the per-mode blocks but are independent of them,
						// so the order within this group does not matter.
						dest.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
						dest.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
						dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
						dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
						dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
						dest.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
						dest.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;


				//Fax情報の設定

					dest.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model; //CF2-2076(2185WM対応)

					//FaxCommon情報の設定
						dest.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

						//使用回線の設定

							dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
							dest.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
							// Line has already been copied. When the source line is exactly
							// "Line3" or "Line4" (String.Equals is ordinal and case-sensitive),
							// the CommLine member of dest's CommLine object is set to "None".
							// Otherwise that member keeps whatever dest already held.
							if ((source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") == true)  || (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") == true))
							{
								dest.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"; //3,4に設定されている場合、Noneにする（CF2-2049 2012.02.23）
							}


						dest.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
						dest.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
						dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

						//ADFモード
							dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
							dest.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side; //CF2-1979(2160MFP,MINI)

						// The remaining common fax fields are plain one-to-one copies with no
						// conversion.
						dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
						dest.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;


					//送信方式の設定

						dest.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
						dest.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
						dest.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
						dest.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode; //CF2-1687対応
						dest.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend; //CF2-1630対応

						//タイマー設定

							dest.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

							//時間設定

								dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
								dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;



						dest.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
						dest.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;


					//i-FAX設定

						//Capability設定

							dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

							//解像度設定

								dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100); //一覧から使用するためへ変更
								// The V711 resolution flags are strings and pass through
								// ChengeBoolean, while the neighbouring flags are assigned
								// directly.
								dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
								dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
								dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
								dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);


							//原稿幅の設定

								dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
								dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
								dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;


							//圧縮方式設定

								dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
								dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
								dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
								dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;





				// Set last and mapped through CCommon.GetEditFlag, because the two versions use
				// separate EEditFlag enums.
				dest.EditFlag = DataConvertV711.UnityToUnity.V711toV40.Common.CCommon.GetEditFlag(source.EditFlag);

			return dest;

		}

		/// <summary>
		/// Turns a string flag into a bool. The empty string gives false. Any other value goes to
		/// System.Convert.ToBoolean, which accepts "True" or "False" in any letter case, returns
		/// false for null and throws FormatException for other text.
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
		/// Converts every item through the reflection-based Convert with no send-mode filter, so
		/// the result has the same count and order as sourceList.
		/// </summary>
		public static DataObjectV40.Device.Address.CAbbrCollection Convert(DataObjectV711.Device.Address.CAbbrCollection sourceList)
		{
			DataObjectV40.Device.Address.CAbbrCollection destList = new DataObjectV40.Device.Address.CAbbrCollection();

			foreach (DataObjectV711.Device.Address.CAbbr src in sourceList)
			{
				destList.Add(Convert(src));
			}
			return destList;
		}

		/// <summary>
		/// Starts from a V40 object with SetDefault(true) applied and lets CTransferByReflection
		/// copy from source in PropToProp mode. It then sets EditFlag to the mapped value,
		/// replacing any value the transfer wrote. Unlike ConvertItem, this path does not fix
		/// ReferLicence or rewrite CommLine.
		/// </summary>
		public static DataObjectV40.Device.Address.CAbbr Convert(DataObjectV711.Device.Address.CAbbr source)
		{
			DataObjectV40.Device.Address.CAbbr dest = new DataObjectV40.Device.Address.CAbbr();
			dest.SetDefault(true);
			{ object refObj = dest; CTransferByReflection.Transfer(source, ref refObj, CTransferByReflection.CopyMethod.PropToProp); }

			dest.EditFlag = DataConvertV711.UnityToUnity.V711toV40.Common.CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}

	}

	/// <summary>
	/// Group conversion uses explicit assignments, not reflection, and applies no send-mode filter.
	/// </summary>
	public class CGroupAbbr
	{

		/// <summary>
		/// Produces one output item per input item, in the same order.
		/// </summary>
		public static DataObjectV40.Device.Address.CGroupAbbrCollection Convert(DataObjectV711.Device.Address.CGroupAbbrCollection sourceList)
		{
			DataObjectV40.Device.Address.CGroupAbbrCollection destList = new DataObjectV40.Device.Address.CGroupAbbrCollection();

			foreach (DataObjectV711.Device.Address.CGroupAbbr sourceItem in sourceList)
			{
				destList.Add(Convert(sourceItem));
			}

			return destList;
		}

		public static DataObjectV40.Device.Address.CGroupAbbr Convert(DataObjectV711.Device.Address.CGroupAbbr source)
		{

			DataObjectV40.Device.Address.CGroupAbbr dest = new DataObjectV40.Device.Address.CGroupAbbr();
			dest.SetDefault(true);

			dest.GroupAbbrNo = source.GroupAbbrNo;
			dest.Name = source.Name;
			dest.SendGroup = source.SendGroup;

			//グループに含まれるAbbrの追加
			dest.AbbrNoList = new DataObjectV40.Device.Address.Parameter.CAbbrNoList();

			// AbbrNoList is a new list filled entry by entry, so dest does not share the source
			// list object. Order and duplicates are kept.
			foreach (string basicAbbrNo in source.AbbrNoList)
			{

				dest.AbbrNoList.Add(basicAbbrNo);

			}

			dest.Model = source.Model;
			// Unlike CAbbr.ConvertItem, this copies all three ReferLicence fields from the source,
			// into dest's existing ReferLicence object.
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

			// Mapped last because the V711 and V40 edit flags are different enum types.
			dest.EditFlag = DataConvertV711.UnityToUnity.V711toV40.Common.CCommon.GetEditFlag(source.EditFlag);

			return dest;

		}

	}

	/// <summary>
	/// Program keys take the same path as CAbbr.Convert: defaults, then the property transfer, then
	/// the EditFlag mapping.
	/// </summary>
	public class CProgramKey
	{

		public static DataObjectV40.Device.Address.CProgramKeyCollection Convert(DataObjectV711.Device.Address.CProgramKeyCollection sourceList)
		{
			DataObjectV40.Device.Address.CProgramKeyCollection destList = new DataObjectV40.Device.Address.CProgramKeyCollection();

			foreach (DataObjectV711.Device.Address.CProgramKey src in sourceList)
			{
				destList.Add(Convert(src));
			}
			return destList;
		}

		public static DataObjectV40.Device.Address.CProgramKey Convert(DataObjectV711.Device.Address.CProgramKey source)
		{
			DataObjectV40.Device.Address.CProgramKey dest = new DataObjectV40.Device.Address.CProgramKey();
			dest.SetDefault(true);
			{ object refObj = dest; CTransferByReflection.Transfer(source, ref refObj, CTransferByReflection.CopyMethod.PropToProp); }
			// Applied after the transfer, so the V40 value from GetEditFlag replaces any value
			// that was copied.
			dest.EditFlag = DataConvertV711.UnityToUnity.V711toV40.Common.CCommon.GetEditFlag(source.EditFlag);
			return dest;
		}

	}

}
