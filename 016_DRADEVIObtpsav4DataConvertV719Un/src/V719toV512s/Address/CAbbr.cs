/*
 * Converts V719 address book abbreviation entries into V512s entries. CreateCollection builds a
 * new list: it drops entries that IsEnableSendMode rejects and converts the rest with ConvertItem.
 * MoveCollection instead overwrites, in place, destination entries flagged Modified or Appended
 * from a start index, pairing them in order with accepted source entries. ConvertItem copies
 * settings field by field into an existing or new object. The two Convert overloads use reflection
 * transfer on a defaulted object and do no send-mode filtering. Every path maps the edit flag
 * through CCommon.GetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV512s.Common;
using DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV512s.Address
{
	/// <summary>
	/// The converter of the V71(9)->V51(2)S product information.<br />
	/// CAbbrコンバータクラス
	/// </summary>
	public class CAbbr
	{
		#region Metods

		/// <summary>
		/// Converts the CAbbrCollection data from 7190 version to 5120 version.<br />
		/// CAbbrCollectionの7190バージョンから5120バージョンへの変換。
		/// </summary>
		/// <param name="sourceList">The list of data from 7190 version.<br />
		/// 7190バージョンからのデータのリスト。</param>
		/// <returns>The list with the converted information.<br />
		/// コンバートされた情報のリスト。</returns>
		public static CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
		{
			// The result is always a new list, so an empty source gives an empty list.
			DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection theDestination = new DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection();

			// Filters and converts the 7190 version information to 5120 version information. 
			// 7190のバージョン情報を5120バージョンに情報をフィルタしながら格納する。
			foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr theItem in sourceList)
			{
				// destItem is reset to null on each pass, so ConvertItem allocates a fresh object
				// per entry instead of overwriting the previous one.
				DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr destItem = null;
				// Fax and not-registered entries are dropped, so the result can hold fewer items
				// than sourceList.
				if (IsEnableSendMode(theItem) == false)
				{
					continue;
				}

				theDestination.Add(CAbbr.ConvertItem(theItem, ref destItem));
			}

			return theDestination;
		}

		/// <summary>
		/// Moves the CAbbrCollection data from 7190 version to 5120 version.<br />
		/// CAbbrCollectionのデータ(7190バージョン)を5120バージョンへ移動させる。
		/// </summary>
		/// <param name="sourceList">The list of data from 7190 version.<br />
		/// 7190バージョンからのデータのリスト。</param>
		/// <param name="destList">The list with the converted information.<br />
		/// コンバートされた情報のリスト。</param>
		/// <param name="intStartIndex">The start index.<br />
		/// 開始の索引。</param>
		/// <returns>The amount of changed information.<br />
		/// 情報の変更された量。</returns>
		public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
		{
			// The array of index of changed information. The index numbers are destination indexes.
			// 変更された情報の索引の配列。索引は変更された情報の在るインデックス値です。
			int[] theChangedInfoIndexes = null;

			// Amount of changed information.
			// 変更された情報の量。
			int theChangedInfoCount = 0;

			// Seek index.
			// 検索索引。
			int sourceIndex = 0;

			// destination is the same list object as destList. Entries are changed in place and
			// the caller's reference is never replaced.
			CAbbrCollection destination = destList;

			// Nothing is done when the start index is past the last position; an empty list
			// returns zero.
			if (intStartIndex <= (destination.Count - 1)) // Loads the converted information if the start index less than old (destination) size. 
			{ // 開始の索引が(変換先の)従来の大きさより小さければ、変更された情報を詰め込む。

				// The first pass collects, in ascending order, the indexes at or after
				// intStartIndex whose flag is Modified or Appended. For example, with Count 5,
				// start 1, and entries 2 and 4 flagged that way, the result is indexes [2, 4] and
				// a count of 2.
				for (int destIndex = intStartIndex; destIndex <= (destination.Count - 1); destIndex++) // Searches changed information indexes. 
				{ // 変更された情報の索引を検索する。
					CEnumDefine.EEditFlag theEditFlag = destination[destIndex].EditFlag;

					if ((theEditFlag == CEnumDefine.EEditFlag.Modified) || (theEditFlag == CEnumDefine.EEditFlag.Appended))
					{
						// Increases the array of changed information indexes, and appends the index value.
						// 変更された情報の索引の配列の要素数を増やして、最後に情報の在る索引を増やします。
						int[] Buffer = theChangedInfoIndexes;
						// The array is regrown by one element per match, with earlier indexes
						// copied across, so its length equals theChangedInfoCount after the
						// increment below.
						theChangedInfoIndexes = new int[(theChangedInfoCount + 1)];
						if ((Buffer) != null)
						{
							// Buffer holds exactly theChangedInfoCount elements, so the minimum is
							// always Buffer.Length and every earlier index is kept.
							System.Array.Copy(Buffer, theChangedInfoIndexes, System.Math.Min((theChangedInfoCount + 1), Buffer.Length));
						}
						theChangedInfoIndexes[theChangedInfoCount] = destIndex;
						theChangedInfoCount++;
					}
				}

				if (theChangedInfoCount > 0) // Changed information exists. 
				{ // 変更された情報が存在する。
					// The second pass pairs source entries with the collected slots in order: the
					// n-th accepted source entry overwrites the destination entry at the n-th
					// collected index. In the example, the first two accepted sources fill entries
					// 2 and 4.
					foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr sourceItem in sourceList) // Converts the changed information from 7190 version. 
					{ // 変更された情報を7190バージョンからコンバートします。
						// Stops once every collected slot has been filled; any further source
						// entries are ignored.
						if (sourceIndex >= theChangedInfoCount) break;
						DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag theEditFlag = sourceItem.EditFlag;

						// Only source entries flagged Registered, Deleted or Appended are
						// candidates. Any other flag skips the entry without using a slot.
						if ((theEditFlag == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered) || (theEditFlag == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted) || (theEditFlag == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended))
						{
							// A candidate rejected by the send-mode check also uses no slot.
							if (CAbbr.IsEnableSendMode(sourceItem) == false)
							{
								continue;
							}

							// Record and convert the changed information from 7190 version.
							// 変更された情報を7190バージョンから取り出して格納してコンバートします。
							DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr dobj = destination[theChangedInfoIndexes[sourceIndex]];
							// Passing the existing destination entry by reference makes
							// ConvertItem overwrite it rather than allocate a new one.
							CAbbr.ConvertItem(sourceItem, ref dobj);
							sourceIndex++;
						}
					}
				}
			}

			// sourceIndex is the number of slots filled. It is zero when the start index is past
			// the end or nothing was flagged. It is less than the collected count when the source
			// runs out of accepted entries.
			return sourceIndex;
		}

		/// <summary>
		/// Gets a value indicating whether the element is used in this  copier. <br />
		/// この複写機でこの要素が使われているか。
		/// </summary>
		/// <param name="source">The element.<br />
		/// 要素。</param>
		/// <returns>A value indicating whether the element is used in this  copier. <br />
		/// この複写機でこの要素が使われているか。</returns>
		private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source)
		{
			// NetFaxは未サポート短縮のため、変換対象外とする
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType theSendMode = source.WhatIsMySendMode();
			// Entries whose send mode is Fax are never converted by CreateCollection or
			// MoveCollection.
			if (theSendMode == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.Fax)
			{
				return false;
			}

			// The address list of the client is initial contents in the main unit from the first. 
			// クライアントのアドレス帳は、本体に元々ある初期状態のコンテンツです。
			if ((theSendMode == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered) ||
				(theSendMode == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered) ||
				(theSendMode == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered) ||
				(theSendMode == DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered))
			{
				// NotRegistered entries are excluded as well; every other send mode reaches the
				// final true.
				return false;
			}

			return true;
		}

		/// <summary>
		/// Converts the data in CAbbr from 7190 version to 5120 version.<br />
		/// CAbbrのデータを7190バージョンから5120バージョンへの変換。
		/// </summary>
		/// <param name="source">The source object of data in CAbbr from 7190 version.<br />
		/// CAbbrの7190バージョンからのデータの源のオブジェクト。</param>
		/// <param name="dest">The converted data of data in CAbbr. <br />
		/// CAbbrのデータのコンバートされたデータ。</param>
		/// <returns>The CAbbr.<br />
		/// CAbbr。</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr dest)
		{
			// With a null dest, a new object is created and assigned back through ref, so the
			// caller's variable then refers to it. A non-null dest is filled in place.
			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr();
			}

			DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr destination = dest;
			destination.AbbrNo = source.AbbrNo;
			destination.Name = source.Name;
			destination.SearchKey = source.SearchKey;
			destination.IsWellUse = source.IsWellUse;
			destination.EnableCommunicationSetting = source.EnableCommunicationSetting;
			// ReferLicence is replaced with a new object, so none of the destination's earlier
			// reference-licence values survive. Only the possible level comes from the source; the
			// usage mode is fixed to "Level" and the group number to "0".
			destination.ReferLicence = new CReferLicence();
			destination.ReferLicence.UseReferLicence = "Level"; //WorkFlore参照権限レベルを使用
			destination.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			destination.ReferLicence.ReferGroupNo = "0";

			// From here on, nested objects are read from the destination and written into, not
			// created. Each one must already exist on dest, and a missing object on either side
			// throws NullReferenceException.
			CSendConfiguration dstSendConfiguration = destination.SendConfiguration;
			dstSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
			CNotificationMode dstNotificationMode = dstSendConfiguration.NotificationMode;
			dstNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
			dstNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
			CEmailInfo dstEmailInfo = dstSendConfiguration.EmailInfo;
			dstEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
			dstEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
			dstSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
			CAddressInfo dstAddressInfo = dstSendConfiguration.AddressInfo;
			dstAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
			dstAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
			CFtpServerMode dstFtpServerMode = dstAddressInfo.FtpServerMode;
			dstFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
			dstFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
			dstFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
			dstFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
			dstFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
			dstFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
			dstFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
			dstFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
			CSmbMode dstSmbMode = dstAddressInfo.SmbMode;
			dstSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
			dstSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
			dstSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
			dstSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
			CBoxMode dstBoxMode = dstAddressInfo.BoxMode;
			dstBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
			dstBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
			// Every address kind is copied regardless of the entry's send mode, so values in
			// blocks for other modes carry over too.
			dstAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
			dstAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
			dstAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
			CIPAddressFaxMode dstIPAddressFaxMode = dstAddressInfo.IPAddressFaxMode;
			dstIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
			dstIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
			CWebDavMode dstWebDavMode = dstAddressInfo.WebDavMode;
			dstWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
			dstWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
			dstWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
			dstWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
			dstWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
			dstWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
			dstWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
			dstAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
			dstAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
			// The S/MIME setting values and data are plain assignments of the source values.
			dstAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
			dstAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
			dstAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
			dstAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
			dstAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

			CFaxConfiguration dstFaxConfiguration = destination.FaxConfiguration;
			// Only the model is taken from the network fax mode.
			dstFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

			var dstFaxCommonMode = dstFaxConfiguration.FaxCommonMode;
			dstFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
			var dstCommLine = dstFaxCommonMode.CommLine;
			dstCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
			dstCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
			dstFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
			dstFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
			dstFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
			// V34 enabled together with ECM off is not carried over; ECM is switched back on. For
			// example, source IsV34ModemOFF false and IsEcmOFF true gives destination IsEcmOFF
			// false, and all other combinations keep the source values. The test reads the
			// destination fields, so it must follow the three assignments above.
			if (!(dstFaxCommonMode.IsV34ModemOFF) && (dstFaxCommonMode.IsEcmOFF))
			{
				dstFaxCommonMode.IsEcmOFF = false;
			}
			var dstInOutSide = dstFaxCommonMode.InOutSide;
			dstInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
			dstInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
			dstFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
			dstFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

			var dstFaxSendMode = dstFaxConfiguration.FaxSendMode;
			dstFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
			dstFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
			dstFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
			dstFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
			dstFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
			var dstTimer = dstFaxSendMode.Timer;
			dstTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
			var dstTimeAccessValue = dstTimer.TimeAccessValue;
			dstTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
			dstTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

			dstFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
			dstFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

			var dstCapability = dstFaxConfiguration.IfaxMode.Capability;
			dstCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
			var dstResolution = dstCapability.ResolutionCapability;
			// The source resolution capabilities are strings, while the destination holds
			// booleans; ChengeBoolean maps each one.
			dstResolution.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
			dstResolution.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
			dstResolution.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
			dstResolution.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
			dstResolution.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
			var dstPaper = dstCapability.PaperCapability;
			dstPaper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
			dstPaper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
			dstPaper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
			var dstCompression = dstCapability.Compression;
			dstCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
			dstCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
			dstCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
			dstCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

			// The edit flag is mapped between the two versions' enum types by CCommon.GetEditFlag.
			destination.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			// dest and destination are the same object, so the returned value is also what the ref
			// parameter now holds.
			return dest;
		}

		/// <summary>
		/// An empty string gives false. Otherwise System.Convert.ToBoolean parses the text, so
		/// "True" or "False" in any letter case work, null gives false, and any other text throws
		/// FormatException.
		/// </summary>
		private static bool ChengeBoolean(string strParam)
		{
			if ((strParam) == "")
			{
				return false;
			}
			return System.Convert.ToBoolean(strParam);
		}

		/// <summary>
		/// Converts the CAbbrCollection data from 7190 version to 5120 version.<br />
		/// CAbbrCollectionの7190バージョンから5120バージョンへの変換。
		/// </summary>
		/// <param name="sourceList">The list of data from 7190 version.<br />
		/// 7190バージョンからのデータのリスト。</param>
		/// <returns>The list of the device's Abbr.<br />
		/// device's Abbr。</returns>
		public static CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
		{
			// Unlike CreateCollection, every source entry is converted, including Fax and
			// not-registered ones, and ConvertItem's field mapping is not used.
			DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection vABbrlist = new DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection();

			foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr theItem in sourceList)
			{
				vABbrlist.Add(Convert(theItem));
			}

			return vABbrlist;
		}

		/// <summary>
		/// Converts the CAbbr data from 7190 version to 5120 version.<br />
		/// CAbbrのデータの7190バージョンから5120バージョンへの変換。
		/// </summary>
		/// <param name="source">The source object of data in CAbbr from 7190 version.<br />
		/// CAbbrの7190バージョンからのデータの源のオブジェクト。</param>
		/// <returns>The CAbbr.<br />
		/// CAbbr。</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source)
		{
			var dstCAbbr = new DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr();
			// The defaults are applied before the transfer, so anything the transfer leaves
			// untouched keeps the value SetDefault gave it.
			dstCAbbr.SetDefault(true);
			object dstObj = dstCAbbr;
			// The destination goes through an object variable because Transfer takes an object by
			// ref. dstCAbbr still refers to the same instance afterwards.
			CTransferByReflection.Transfer(source, ref dstObj, CTransferByReflection.CopyMethod.FieldToProp);

			// EditFlag is set after the transfer, so the mapped value replaces whatever the
			// transfer wrote there.
			dstCAbbr.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV512s.Common.CCommon.GetEditFlag(source.EditFlag);

			return dstCAbbr;
		}
		#endregion
	}
}
