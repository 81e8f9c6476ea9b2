/*
 * Converts V7.11 address-book entries (OPBase) into V6.11 entries (KNBase) by three routes.
 * CreateCollection builds a new collection, drops entries whose send mode is NotRegistered, and
 * fills each new entry through ConvertItem's property-by-property copy. MoveCollection reuses an
 * existing V6.11 collection instead, writing converted source entries over destination slots
 * flagged Modified or Deleted, so changes land without rebuilding the list. The Convert overloads
 * set V6.11 defaults and then use a reflection-based transfer, with no send-mode filter. Every
 * route ends by mapping EditFlag through CCommon.GetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV611.Common;
using KNBase = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address;
using OPBase = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;
using OPCommon = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV611.Address
{
	/// <summary>
	/// CAbbr
	/// </summary>
	public class CAbbr
	{


		#region methods

		/// <summary>
		/// ConvertCollection
		/// </summary>
		/// <param name="sourceList">変換元リストクラス</param>
		/// <returns>変換先リストクラス</returns>
		public static KNBase.CAbbrCollection CreateCollection(OPBase.CAbbrCollection sourceList)
		{
			// The collection starts empty, so an empty sourceList, or one whose entries are all
			// NotRegistered, yields an empty collection rather than null.
			var addressBook = new KNBase.CAbbrCollection();

			//後に溜まったものは後の配列に入ってしまう為、個数分ループさせる
			foreach (OPBase.CAbbr item in sourceList)
			{
				// This is reset to null on every pass, so ConvertItem allocates a fresh
				// KNBase.CAbbr for each entry; without the reset, later entries would overwrite
				// the object already added and the list would hold one shared entry.
				KNBase.CAbbr destData = null;

				// 送信先有効チェック
				if (!IsEnableSendMode(item)) continue;

				// ConvertItem returns the same object it stored into destData, so the newly
				// allocated entry is the one added.
				addressBook.Add(ConvertItem(item, ref destData));
			}
			return addressBook;
		}



		/// <summary>
		/// Adrressbookコレクション差分変更用の送信先ID検索
		/// </summary>
		/// <param name="sourceList">検索対象のAdrressbookコレクション</param>
		/// <param name="destList">差分する対象</param>
		/// <param name="intStartIndex">検索開始インデックス</param>
		/// <returns>件数</returns>
		public static int MoveCollection(
			OPBase.CAbbrCollection sourceList,
			ref KNBase.CAbbrCollection destList,
			int intStartIndex)
		{
			// 変更すべき項目を探すのは手間かかるが、ほかに効率的な逆引きHash的な方法もなかった・・・
			int[] listIndex = null;		// V7インデックスリスト
			// Number of flagged slots collected so far, which is also the next write position in
			// listIndex.
			int intMaxCnt = 0;			// リストの最大値
			// Counts the source entries written into slots and becomes the return value.
			int intMoveCnt = 0;			// 総移し変え件数

			// A reference cast makes no copy, so dList is the caller's collection and the
			// overwrites below change the caller's entries in place.
			var dList = (KNBase.CAbbrCollection)destList;
			// Only entered when intStartIndex is at or below the last index. With dList.Count of 5, a
			// start of 5 or more returns 0 without scanning.
			if (intStartIndex <= dList.Count - 1)
			{
				// The first pass records, in ascending order, the index of every destination entry
				// from intStartIndex onward whose V6.11 flag is Modified or Deleted; these are the
				// only slots the second pass may overwrite.
				for (int dListIndex = intStartIndex; dListIndex <= dList.Count - 1; dListIndex++)
				{
					var eEFlag = dList[dListIndex].EditFlag;
					if (eEFlag == CEnumDefine.EEditFlag.Modified || eEFlag == CEnumDefine.EEditFlag.Deleted)
					{
						int[] bkListIndex = listIndex;
						// The index list grows by one element per match: a new array of intMaxCnt
						// + 1 is allocated and the old contents are copied in. The old array
						// always holds exactly intMaxCnt items, so the Min picks its length and
						// leaves the new last slot for this index. Example: matches at 2 and 4
						// give [2], then [2, 4], and intMaxCnt ends at 2.
						listIndex = new int[intMaxCnt + 1];
						if (bkListIndex != null)
						{
							System.Array.Copy(bkListIndex, listIndex, System.Math.Min(intMaxCnt + 1, bkListIndex.Length));
						}
						listIndex[intMaxCnt] = (int)dListIndex;
						intMaxCnt += 1;
					}
				}

				// With no Modified or Deleted slot from intStartIndex onward there is nowhere to
				// write, so the source is not scanned and 0 is returned.
				if (intMaxCnt > 0)
				{
					foreach (OPBase.CAbbr item in sourceList)
					{
						var eEFlag = item.EditFlag;
						// Only source entries flagged Registered, Appended or Modified are moved;
						// Deleted entries and any other flag are passed over without using up a
						// slot. This check uses the V7.11 enum, while the first pass used the
						// V6.11 one.
						if (eEFlag == OPCommon.CEnumDefine.EEditFlag.Registered || eEFlag == OPCommon.CEnumDefine.EEditFlag.Appended || eEFlag == OPCommon.CEnumDefine.EEditFlag.Modified)
						{
							// 送信先有効チェック
							if (!IsEnableSendMode(item)) continue;

							// Source entries that pass the filter are written, in order, into the
							// destination slots flagged Modify or Delete. Once every such slot is
							// written, the remaining source entries are not moved.
							if (intMoveCnt >= intMaxCnt) break;
							// Example: with listIndex [2, 4] and passing source entries A, B and
							// C, A overwrites dList[2], B overwrites dList[4], and C reaches the
							// break because intMoveCnt is already 2.
							var s = (KNBase.CAbbr)(dList[listIndex[intMoveCnt]]);
							// Because s is not null, ConvertItem writes into the existing
							// destination entry instead of allocating one, and that entry's
							// EditFlag is replaced with the flag mapped from the source.
							ConvertItem(item, ref s);
							intMoveCnt += 1;
						}
					}
				}
			}
			// If fewer source entries pass than there are flagged slots, the remaining slots keep
			// their old contents and flags, and the returned count is below the number of slots.
			return intMoveCnt;
		}

		// 送信先の送信モードチェック。送信モードはideal
		/// <summary>
		/// IsEnableSendMode
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		private static bool IsEnableSendMode(OPBase.CAbbr source)
		{

			// Only the NotRegistered send mode disables an entry; every other value falls through
			// to true.
			var iSendMode = source.WhatIsMySendMode();
			switch (iSendMode)
			{
				case OPCommon.CEnumDefine.SendModeType.NotRegistered:
					return false;
				default: 
					break;
			}

			return true;
		}
		
		

		/// 1アドレスを変換する
		/// unity側の送信先の内容を変換先の内容に書き換える処理。
		/// 付加情報をDest（変換先）にセットしているだけ。
		/// 
		/// <summary>
		/// ConvertItem1送信先情報
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static KNBase.CAbbr ConvertItem(OPBase.CAbbr source, ref KNBase.CAbbr dest)
		{

			//Create convert instance
			if ((dest == null))
			{
				// Only a null dest gets a new object. A non-null dest is updated in place and
				// returned, which is how MoveCollection overwrites existing slots.
				dest = new KNBase.CAbbr();
			}


			#region Member casting

			KNBase.CAbbr item = dest;

			item.AbbrNo = source.AbbrNo;
			item.Name = source.Name;
			item.SearchKey = source.SearchKey;
			item.IsWellUse = source.IsWellUse;
			item.EnableCommunicationSetting = source.EnableCommunicationSetting;

			// ReferLicence is replaced by a new object each time. UseReferLicence is fixed to
			// "Level" and ReferGroupNo to "0", and only ReferPossibleLevel comes from the source,
			// so the source's group number is not carried over.
			item.ReferLicence = new CReferLicence();
			item.ReferLicence.UseReferLicence = "Level";
			item.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			item.ReferLicence.ReferGroupNo = "0";

			#region SendConfiguration

			// SendConfiguration and every nested object below it are taken from dest, not created
			// here. They must already be non-null on dest, and only their properties are
			// overwritten from the source.
			KNBase.Parameter.CSendConfiguration OBJitem = item.SendConfiguration;
			OBJitem.SendGroup = source.SendConfiguration.SendGroup;

			#region NotificationMode

			KNBase.Parameter.CNotificationMode ObjSendConfiguration = OBJitem.NotificationMode;
			ObjSendConfiguration.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
			ObjSendConfiguration.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

			#endregion

			#region EmailInfo

			KNBase.Parameter.CEmailInfo ObjSendConfiguration_2 = OBJitem.EmailInfo;
			ObjSendConfiguration_2.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
			ObjSendConfiguration_2.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

			#endregion

			OBJitem.TargetAddressType = source.SendConfiguration.TargetAddressType;

			#region AddressInfo

			KNBase.Parameter.CAddressInfo ObjSendConfiguration_3 = OBJitem.AddressInfo;
			ObjSendConfiguration_3.SendMode = source.SendConfiguration.AddressInfo.SendMode;
			ObjSendConfiguration_3.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

			#region FtpServerMode

			KNBase.Parameter.CFtpServerMode dest_FtpServerMode = ObjSendConfiguration_3.FtpServerMode;
			dest_FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
			dest_FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
			dest_FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
			dest_FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
			dest_FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
			dest_FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
			dest_FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
			dest_FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

			#endregion

			#region SmbMode

			KNBase.Parameter.CSmbMode dest_SmbMode = ObjSendConfiguration_3.SmbMode;
			dest_SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
			dest_SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
			dest_SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
			dest_SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

			#endregion

			#region BoxMode

			KNBase.Parameter.CBoxMode dest_BoxMode = ObjSendConfiguration_3.BoxMode;
			dest_BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
			dest_BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

			#endregion

			ObjSendConfiguration_3.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
			ObjSendConfiguration_3.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
			ObjSendConfiguration_3.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

			#region IPAddressFaxMode

			KNBase.Parameter.CIPAddressFaxMode ObjSendConfiguration_4 = ObjSendConfiguration_3.IPAddressFaxMode;
			ObjSendConfiguration_4.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
			ObjSendConfiguration_4.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

			#endregion

			#region WebDavMode

			KNBase.Parameter.CWebDavMode CWebDavMode = ObjSendConfiguration_3.WebDavMode;
			CWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
			CWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
			CWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
			CWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
			CWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
			CWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
			CWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
			ObjSendConfiguration_3.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
			ObjSendConfiguration_3.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

			#endregion

			#region SmimeSetting

			ObjSendConfiguration_3.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
			ObjSendConfiguration_3.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
			ObjSendConfiguration_3.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
			ObjSendConfiguration_3.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

			#endregion

			#region SmimeData

			ObjSendConfiguration_3.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

			#endregion

			#endregion

			#endregion

			#region FaxConfiguration

			KNBase.Parameter.CFaxConfiguration OBJitem_3 = item.FaxConfiguration;

			#region NetworkFaxMode

			KNBase.Parameter.CNetworkFaxMode ObjFaxConfiguration = OBJitem_3.NetworkFaxMode;
			ObjFaxConfiguration.Model = source.FaxConfiguration.NetworkFaxMode.Model;

			#endregion

			#region FaxCommonMode

			KNBase.Parameter.CFaxCommonMode ObjFaxConfiguration_2 = OBJitem_3.FaxCommonMode;
			ObjFaxConfiguration_2.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

			#region CommLine

			KNBase.Parameter.CCommLine OBJFaxConfiguration_2 = ObjFaxConfiguration_2.CommLine;
			OBJFaxConfiguration_2.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
			OBJFaxConfiguration_2.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
			ObjFaxConfiguration_2.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
			ObjFaxConfiguration_2.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
			ObjFaxConfiguration_2.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

			#endregion

			#region InOutSide

			KNBase.Parameter.CInOutSide ObjInOutSide = ObjFaxConfiguration_2.InOutSide;
			ObjInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
			ObjInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
			ObjFaxConfiguration_2.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
			ObjFaxConfiguration_2.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

			#endregion

			#endregion

			#region FaxSendMode

			KNBase.Parameter.CFaxSendMode ObjFaxConfiguration_3 = OBJitem_3.FaxSendMode;
			ObjFaxConfiguration_3.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
			ObjFaxConfiguration_3.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
			ObjFaxConfiguration_3.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
			ObjFaxConfiguration_3.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
			ObjFaxConfiguration_3.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

			#region Timer

			KNBase.Parameter.CTimer OBJitem_4 = ObjFaxConfiguration_3.Timer;
			OBJitem_4.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

			#region TimeAccessValue

			KNBase.Parameter.CTimeAccessValue ObjTimeAccessValue = OBJitem_4.TimeAccessValue;
			ObjTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
			ObjTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;

			#endregion

			#endregion

			ObjFaxConfiguration_3.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
			ObjFaxConfiguration_3.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

			#endregion

			#region IfaxMode

			KNBase.Parameter.CIfaxCapability ObjFaxConfiguration_4 = OBJitem_3.IfaxMode;

			#region Capability

			KNBase.Parameter.CCapability OBJFaxConfiguration_4 = ObjFaxConfiguration_4.Capability;
			OBJFaxConfiguration_4.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

			#region ResolutionCapability

			// The V7.11 resolution flags are strings and the V6.11 ones are booleans, so each one
			// passes through ChengeBoolean. A value it cannot parse throws, and the exception
			// propagates out of ConvertItem and its caller's loop.
			KNBase.Parameter.CResolutionCapability ObjFaxConfiguration_5 = OBJFaxConfiguration_4.ResolutionCapability;
			// {"" or "true"・・・・・}
			ObjFaxConfiguration_5.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
			ObjFaxConfiguration_5.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
			ObjFaxConfiguration_5.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
			ObjFaxConfiguration_5.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
			ObjFaxConfiguration_5.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

			#endregion

			#region PaperCapability

			KNBase.Parameter.CPaperCapability ObjFaxConfiguration_6 = OBJFaxConfiguration_4.PaperCapability;
			ObjFaxConfiguration_6.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
			ObjFaxConfiguration_6.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
			ObjFaxConfiguration_6.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

			#endregion

			#region Compression

			KNBase.Parameter.CCompression ObjFaxConfiguration_7 = OBJFaxConfiguration_4.Compression;
			ObjFaxConfiguration_7.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
			ObjFaxConfiguration_7.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
			ObjFaxConfiguration_7.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
			ObjFaxConfiguration_7.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

			#endregion

			#endregion
			#endregion
			#endregion


			#endregion


			// 編集フラグの取り扱いが普通の変換とちょっと違うのでこちらで変換
			// EditFlag（編集のフラグ）
			// 差分変換のためのフラグ
			item.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

			// After the call, the returned reference and the ref parameter always refer to the
			// same object.
			return dest;
		}

		/// <summary>
		/// An empty string gives false. Any other text goes to Convert.ToBoolean, which accepts
		/// "true" or "false" in any letter case, returns false for null, and throws FormatException
		/// for text such as "1".
		/// </summary>
		private static bool ChengeBoolean(string strParam)
		{
			if (strParam == "") { return false; }

			return System.Convert.ToBoolean(strParam);

		}


		/// <summary>
		/// Convert
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		public static KNBase.CAbbrCollection Convert(OPBase.CAbbrCollection sourceList)
		{

			// Unlike CreateCollection, every entry is converted, NotRegistered ones included, so
			// the result matches sourceList one-to-one and in order.
			var destList = new KNBase.CAbbrCollection();
			// コレクション生成
			foreach (OPBase.CAbbr item in sourceList)
			{
				destList.Add(Convert(item));
			}

			return destList;
		}

		/// <summary>
		/// Convert
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		public static KNBase.CAbbr Convert(OPBase.CAbbr source)
		{
			// SetDefault runs before the transfer, so any V6.11 property the transfer does not
			// write keeps its default value.
			var dest = new KNBase.CAbbr();

			// デフォルト値セット
			dest.SetDefault(true);

			// objectで受けないとならない
			object o = dest;

			// EditFlag is assigned after the transfer, so whatever the transfer wrote there is
			// replaced by the mapped value.
			CTransferByReflection.Transfer(source, ref o, CTransferByReflection.CopyMethod.FieldToProp);

			// 編集フラグ変換
			dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV611.Common.CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}

		#endregion

	}
}
