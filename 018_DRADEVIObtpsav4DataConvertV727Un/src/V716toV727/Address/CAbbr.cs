/*
 * Converts V716 address-book entries into V727 entries. CreateCollection builds a new list holding
 * only entries whose send mode is not NotRegistered. ConvertItem fills each entry by copying the
 * information, send and fax settings field by field, and it replaces the reference licence with
 * fixed defaults. MoveCollection overwrites existing destination entries flagged appended or
 * modified instead, pairing them in order with qualifying source entries. The Convert overloads
 * are another path that applies defaults and copies by reflection, without the send-mode filter.
 */
#region ============V711toV727============
using System;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V716toV727.Common;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV727;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;


namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V716toV727.Address
{
	using V716 = DRADEVIO.bt.psa.v4.DataObjectV716;
	using V727 = DRADEVIO.bt.psa.v4.DataObjectV727;

	/// <summary>
	/// アドレス帳(短縮・ワンタッチ)
	/// </summary>
	public class CAbbr
	{
		/// <summary>
		/// CAbbrCollection作成
		/// </summary>
		/// <param name="sourceList">起点となるオブジェクトのリストを
		/// 指定します。</param>
		/// <returns>コンバートされた結果を戻します。</returns>
		public static V727.Device.Address.CAbbrCollection CreateCollection(
			V716.Device.Address.CAbbrCollection sourceList)
		{
			// The result starts empty, so an empty source gives an empty list; a null source
			// throws when the foreach enumerates it.
			V727.Device.Address.CAbbrCollection destList
				= new V727.Device.Address.CAbbrCollection();

			foreach (V716.Device.Address.CAbbr source in sourceList)
			{
				// dest is reset to null on each pass, so ConvertItem allocates a fresh entry for
				// every source item instead of overwriting the previous one.
				V727.Device.Address.CAbbr dest = null;
				// Entries whose send mode is NotRegistered are dropped, so the result can be
				// shorter than the source.
				if (IsEnableSendMode(source) == true)
				{
					destList.Add(ConvertItem(source, ref dest));
				}
			}
			return destList;
		}

		/// <summary>
		/// 指定オブジェクトを別のリストに編集します。
		/// </summary>
		/// <param name="sourceList">起点となるオブジェクトのリストを
		/// 指定します。</param>
		/// <param name="destList">変換先のオブジェクトのリストを
		/// 指定します。</param>
		/// <param name="intStartIndex">変換先の開始インデックスの
		/// 番地を指定します。</param>
		/// <returns>コンバートされたオブジェクトを編集数を戻します。</returns>
		/// <remarks>まず変換先のリストで、EditFlagが2と4のものの番地を
		/// 求めて、それを起点となるリストの同じ番地のEditFlagが2と4の数だけ
		/// 取得して、編集します。</remarks>
		public static int MoveCollection(
			V716.Device.Address.CAbbrCollection sourceList,
			ref V727.Device.Address.CAbbrCollection destList, int intStartIndex)
		{
			// 返り値
			int intReturn = 0;
			// 返還先の変更されたアイテムを参照するための配列
			int[] typeDestIndex = null;
			// 起点となるアイテムを参照するための変数
			int typeSourceEdit = 0;
			// 返還先の変更されたアイテムを参照するための
			// カウンター
			int typeDestEdit = 0;

			// A start index past the last position does nothing and returns 0. For example, with 5
			// items a start of 4 scans index 4 and a start of 5 is skipped.
			if (intStartIndex <= destList.Count - 1)
			{
				// 終了条件
				for (int i = intStartIndex; i <= destList.Count - 1; i++)
				{
					// EditFlagを取得
					V727.Device.Common.CEnumDefine.EEditFlag flagEdit
						= destList[i].EditFlag;
					// EditFlagが新規と編集
					if (flagEdit ==
						V727.Device.Common.CEnumDefine.EEditFlag.Appended ||
						flagEdit ==
						V727.Device.Common.CEnumDefine.EEditFlag.Modified)
					{
						// 配列を作成
						int[] tmpDestIndex = typeDestIndex;
						// The index array grows by one slot per flagged entry, and the earlier
						// indices are copied across. For example, with slots 1 and 2 flagged, the
						// array is first [1], then a new array of length 2 gets 1 copied in and
						// becomes [1, 2]. The Math.Min bound always equals the old length.
						typeDestIndex = new int[typeSourceEdit + 1];
						if (tmpDestIndex != null)
						{
							Array.Copy(tmpDestIndex, typeDestIndex,
								Math.Min((typeSourceEdit + 1),
								tmpDestIndex.Length));
						}
						// typeDestIndex holds destination positions in ascending order, so source
						// entries are paired with the lowest flagged slots first.
						typeDestIndex[typeSourceEdit] = i;
						// インデックス増加
						typeSourceEdit += 1;
					}
				}
				// With no appended or modified slot from intStartIndex onward, the source is never
				// scanned and 0 is returned. An empty destList also ends here, since Count - 1 is
				// -1.
				if (typeSourceEdit > 0)
				{
					// 対象となるサイズ分更新
					foreach (V716.Device.Address.CAbbr source in
						sourceList)
					{
						// EditFlagを取得
						V716.Device.Common.CEnumDefine.EEditFlag flagEdit
							= source.EditFlag;
						// The source list is scanned from its start whatever intStartIndex is.
						// Example: slots 1 and 2 are flagged and source entries s0, s1 and s2
						// qualify. Then s0 goes to slot 1, s1 goes to slot 2, the loop breaks at
						// s2 and 2 is returned.
						if (flagEdit ==
							V716.Device.Common.CEnumDefine.EEditFlag.Appended ||
							flagEdit ==
							V716.Device.Common.CEnumDefine.EEditFlag.Modified ||
							flagEdit ==
							V716.Device.Common.CEnumDefine.EEditFlag.Registered)
						{
							if (IsEnableSendMode(source) == true)
							{
								// 変換先の対象数を超えた場合は終了
								if (typeDestEdit >= typeSourceEdit)
								{
									// Once every flagged destination slot has been filled, the
									// remaining source entries are ignored.
									break;
								}
								// アイテムの更新
								V727.Device.Address.CAbbr dest =
									destList[typeDestIndex[typeDestEdit]];
								// dest is non-null here, so ConvertItem writes into the existing
								// list entry in place and the list keeps the same object.
								ConvertItem(source, ref dest);
								typeDestEdit += 1;
							}
						}
					}
				}
			}
			// The count of overwritten slots is at most the number of flagged slots and at most
			// the number of qualifying source entries.
			intReturn = typeDestEdit;
			return intReturn;
		}

		/// <summary>
		/// 送信モードのチェックを行います。
		/// </summary>
		/// <param name="source">起点となるオブジェクトを
		/// 指定します。</param>
		/// <returns>送信モードを戻します</returns>
		private static bool IsEnableSendMode(V716.Device.Address.CAbbr source)
		{
			V716.Device.Common.CEnumDefine.SendModeType typeSendMode =
				source.WhatIsMySendMode();

			// Only the NotRegistered value yields false; every other send mode counts as enabled.
			if ((typeSendMode == V716.Device.Common.
				CEnumDefine.SendModeType.NotRegistered) ||
				(typeSendMode == V716.Device.Common.
				CEnumDefine.SendModeType.NotRegistered) ||
				(typeSendMode == V716.Device.Common.
				CEnumDefine.SendModeType.NotRegistered))
			{
				return false;
			}
			else
			{
				return true;
			}
		}

		/// <summary>
		/// データを変換します。
		/// </summary>
		/// <param name="source">起点となるオブジェクトを指定します。</param>
		/// <param name="dest">変換先のオブジェクトを指定します。</param>
		/// <returns>コンバートされたオブジェクトを戻します。</returns>
		public static V727.Device.Address.CAbbr ConvertItem(
			V716.Device.Address.CAbbr source,
			ref V727.Device.Address.CAbbr dest)
		{
			// When the caller passes null, a new entry is created and handed back through the ref
			// parameter as well as through the return value. Otherwise the given entry is
			// overwritten in place.
			if (dest == null)
			{
				dest = new V727.Device.Address.CAbbr();
			}

			#region information
			dest.AbbrNo = source.AbbrNo;
			dest.Name = source.Name;
			dest.SearchKey = source.SearchKey;
			dest.IsWellUse = source.IsWellUse;
			dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
			#endregion information

			#region ReferLicence
			// 格納データ元とは受け渡しデータが異なるので、
			// デフォールト値を設定する。
			dest.ReferLicence = new V727.Device.Address.Parameter.CReferLicence();
			// UseReferLicence and ReferGroupNo are fixed values whatever the source holds. Only
			// ReferPossibleLevel comes from the source, whose ReferLicence must be non-null.
			dest.ReferLicence.UseReferLicence = "Level";
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dest.ReferLicence.ReferGroupNo = "0";
			#endregion ReferLicence

			#region SendConfiguration
			// From here on, the assignments write into the nested objects of dest without creating
			// them. So SendConfiguration, FaxConfiguration and their children must already be
			// non-null in both dest and source, or a NullReferenceException stops the conversion.
			dest.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
			#region NotificationMode
			dest.SendConfiguration.NotificationMode.IsNotification
				= source.SendConfiguration.NotificationMode.IsNotification;
			dest.SendConfiguration.NotificationMode.EmailMode.ToInfo
				= source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
			#endregion NotificationMode
			#region EmailInfo
			dest.SendConfiguration.EmailInfo.SubjectNo
				= source.SendConfiguration.EmailInfo.SubjectNo;
			dest.SendConfiguration.EmailInfo.ContentsNo
				= source.SendConfiguration.EmailInfo.ContentsNo;
			#endregion EmailInfo
			dest.SendConfiguration.TargetAddressType
				= source.SendConfiguration.TargetAddressType;
			#region AddressInfo
			dest.SendConfiguration.AddressInfo.SendMode
				= source.SendConfiguration.AddressInfo.SendMode;
			// EmailMode
			dest.SendConfiguration.AddressInfo.EmailMode.ToInfo
				= source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
			// FtpServerMode
			dest.SendConfiguration.AddressInfo.FtpServerMode.User
				= source.SendConfiguration.AddressInfo.FtpServerMode.User;
			dest.SendConfiguration.AddressInfo.FtpServerMode.Password
				= source.SendConfiguration.AddressInfo.FtpServerMode.Password;
			dest.SendConfiguration.AddressInfo.FtpServerMode.Folder
				= source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
			dest.SendConfiguration.AddressInfo.FtpServerMode.Address
				= source.SendConfiguration.AddressInfo.FtpServerMode.Address;
			dest.SendConfiguration.AddressInfo.FtpServerMode.PortNo
				= source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
			dest.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
				= source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
			dest.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
				= source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
			dest.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
				= source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
			// SmbMode
			dest.SendConfiguration.AddressInfo.SmbMode.Host
				= source.SendConfiguration.AddressInfo.SmbMode.Host;
			dest.SendConfiguration.AddressInfo.SmbMode.User
				= source.SendConfiguration.AddressInfo.SmbMode.User;
			dest.SendConfiguration.AddressInfo.SmbMode.Password
				= source.SendConfiguration.AddressInfo.SmbMode.Password;
			dest.SendConfiguration.AddressInfo.SmbMode.Folder
				= source.SendConfiguration.AddressInfo.SmbMode.Folder;
			// BoxMode
			dest.SendConfiguration.AddressInfo.BoxMode.Name
				= source.SendConfiguration.AddressInfo.BoxMode.Name;
			dest.SendConfiguration.AddressInfo.BoxMode.BoxID
				= source.SendConfiguration.AddressInfo.BoxMode.BoxID;
			// FaxMode
			dest.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
				= source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
			// IfaxMode
			dest.SendConfiguration.AddressInfo.IfaxMode.ToInfo
				= source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
			// SipFaxMode
			dest.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
				= source.SendConfiguration.AddressInfo.
					SipFaxMode.PhoneNumber;
			// IPAddressFaxMode
			dest.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
				= source.SendConfiguration.AddressInfo.
					IPAddressFaxMode.Host;
			dest.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
				= source.SendConfiguration.AddressInfo.
					IPAddressFaxMode.PortNo;
			// WebDavMode
			dest.SendConfiguration.AddressInfo.WebDavMode.Address
				= source.SendConfiguration.AddressInfo.
					WebDavMode.Address;
			dest.SendConfiguration.AddressInfo.WebDavMode.Folder
				= source.SendConfiguration.AddressInfo.
					WebDavMode.Folder;
			dest.SendConfiguration.AddressInfo.WebDavMode.IsProxy
				= source.SendConfiguration.AddressInfo.
					WebDavMode.IsProxy;
			dest.SendConfiguration.AddressInfo.WebDavMode.IsSsl
				= source.SendConfiguration.AddressInfo.
					WebDavMode.IsSsl;
			dest.SendConfiguration.AddressInfo.WebDavMode.Password
				= source.SendConfiguration.AddressInfo.
					WebDavMode.Password;
			dest.SendConfiguration.AddressInfo.WebDavMode.PortNo
				= source.SendConfiguration.AddressInfo.
					WebDavMode.PortNo;
			dest.SendConfiguration.AddressInfo.WebDavMode.User
				= source.SendConfiguration.AddressInfo.
					WebDavMode.User;
			// 共通パラメータ
			dest.SendConfiguration.AddressInfo.AbbrNo
				= source.SendConfiguration.AddressInfo.AbbrNo;
			dest.SendConfiguration.AddressInfo.GroupAbbrNo
				= source.SendConfiguration.AddressInfo.GroupAbbrNo;
			// The S/MIME settings and data are copied by plain assignment, next to the address and
			// group numbers above.
			dest.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
				= source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
			dest.SendConfiguration.AddressInfo.SmimeSetting.AddressType
				= source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
			dest.SendConfiguration.AddressInfo.SmimeSetting.CertSize
				= source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
			dest.SendConfiguration.AddressInfo.SmimeSetting.CertData
				= source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
			dest.SendConfiguration.AddressInfo.SmimeData
				= source.SendConfiguration.AddressInfo.SmimeData;
			#endregion AddressInfo
			#endregion SendConfiguration



			#region FaxConfiguration
			// NetworkFaxMode
			#region NetworkFaxMode
			dest.FaxConfiguration.NetworkFaxMode.Model
				= source.FaxConfiguration.NetworkFaxMode.Model;
			#endregion NetworkFaxMode

			// FaxCommonMode
			#region FaxCommonMode
			dest.FaxConfiguration.FaxCommonMode.FaxCapability
				= source.FaxConfiguration.FaxCommonMode.FaxCapability;
			// CommLine
			#region CommLine
			dest.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
				= source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
			dest.FaxConfiguration.FaxCommonMode.CommLine.Line
				= source.FaxConfiguration.FaxCommonMode.CommLine.Line;
			#endregion CommLine
			dest.FaxConfiguration.FaxCommonMode.IsOverseas
				= source.FaxConfiguration.FaxCommonMode.IsOverseas;
			dest.FaxConfiguration.FaxCommonMode.IsEcmOFF
				= source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
			dest.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
				= source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
			// InOutSide
			#region InOutSide
			dest.FaxConfiguration.FaxCommonMode.InOutSide.Enable
				= source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
			dest.FaxConfiguration.FaxCommonMode.InOutSide.Side
				= source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
			#endregion InOutSide
			dest.FaxConfiguration.FaxCommonMode.NumberOfOriginal
				= source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
			dest.FaxConfiguration.FaxCommonMode.IsCheck
				= source.FaxConfiguration.FaxCommonMode.IsCheck;
			#endregion FaxCommonMode

			// FaxSendMode
			#region FaxSendMode
			dest.FaxConfiguration.FaxSendMode.IsQuickSend
				= source.FaxConfiguration.FaxSendMode.IsQuickSend;
			dest.FaxConfiguration.FaxSendMode.IsPasswordSend
				= source.FaxConfiguration.FaxSendMode.IsPasswordSend;
			dest.FaxConfiguration.FaxSendMode.IsPollingSend
				= source.FaxConfiguration.FaxSendMode.IsPollingSend;
			dest.FaxConfiguration.FaxSendMode.IsFCode
				= source.FaxConfiguration.FaxSendMode.IsFCode;
			dest.FaxConfiguration.FaxSendMode.IdSend
				= source.FaxConfiguration.FaxSendMode.IdSend;
			// Timer
			#region Timer
			dest.FaxConfiguration.FaxSendMode.Timer.IsEnable
				= source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
			// TimeAccessValue
			#region TimeAccessValue
			dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
				= source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
			dest.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
				= source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
			#endregion TimeAccessValue
			#endregion Timer
			dest.FaxConfiguration.FaxSendMode.TxSUB
				= source.FaxConfiguration.FaxSendMode.TxSUB;
			dest.FaxConfiguration.FaxSendMode.TxPWD
				= source.FaxConfiguration.FaxSendMode.TxPWD;
			#endregion FaxSendMode
			// IfaxMode
			#region IfaxMode
			// Capability
			#region Capability
			dest.FaxConfiguration.IfaxMode.Capability.IfaxCapability
				= source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
			// ResolutionCapability
			#region ResolutionCapability
			dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.
				IsResol200_100 = 
				ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.
				ResolutionCapability.Resol200_100);
			// The source holds these resolution capabilities as strings and the destination holds
			// them as booleans, so each one passes through ChengeBoolean. A malformed string
			// throws and stops the whole entry.
			dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.
				IsResol200_200 =
				ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.
				ResolutionCapability.Resol200_200);
			dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.
				IsResol300_300 =
				ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.
				ResolutionCapability.Resol300_300);
			dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.
				IsResol400_400 =
				ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.
				ResolutionCapability.Resol400_400);
			dest.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.
				IsResol600_600 =
				ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.
				ResolutionCapability.Resol600_600);
			#endregion ResolutionCapability
			// PaperCapability
			#region PaperCapability
			dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.
				IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.
				Capability.PaperCapability.IsFaxOriginalWidth1;
			// The paper-width and compression flags below are already booleans on both sides and
			// are assigned directly.
			dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.
				IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.
				Capability.PaperCapability.IsFaxOriginalWidth2;
			dest.FaxConfiguration.IfaxMode.Capability.PaperCapability.
				IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.
				Capability.PaperCapability.IsFaxOriginalWidth3;
			#endregion PaperCapability
			// Compression
			#region Compression
			dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
				= source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
			dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
				= source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
			dest.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
				= source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
			dest.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
				= source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
			#endregion Compression

			#endregion Capability
			#endregion IfaxMode
			#endregion FaxConfiguration

			// EditFlag is mapped last through CCommon.GetEditFlag because the two versions use
			// separate EEditFlag enum types.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			return dest;
		}

		/// <summary>
		/// 文字列をBool値に変換する。文字列が空の場合は、falseを戻す。
		/// </summary>
		/// <param name="strParam">文字列</param>
		/// <returns>変換処理の結果を戻します</returns>
		private static Boolean ChengeBoolean(string strParam)
		{
			// An empty string returns false because Convert.ToBoolean throws FormatException on
			// it. A null string goes on to Convert.ToBoolean, which returns false for null.
			if (strParam == "")
			{
				return false;
			}
			else
			{
				// Any other string must read True or False, ignoring case and surrounding white
				// space, or a FormatException is thrown.
				return System.Convert.ToBoolean(strParam);
			}
		}

		#region "その他"
		/// <summary>
		/// データを変換します。 CAbbrCollection
		/// </summary>
		/// <param name="sourceList">起点となるオブジェクトを指定します。</param>
		/// <returns>コンバートされたオブジェクトを戻します</returns>
		public static DataObjectV727.Device.Address.CAbbrCollection
			Convert(V716.Device.Address.CAbbrCollection sourceList)
		{
			// Unlike CreateCollection, every source entry is converted, including those whose send
			// mode is NotRegistered, and the order is kept.
			V727.Device.Address.CAbbrCollection destList =
				new V727.Device.Address.CAbbrCollection();

			foreach (V716.Device.Address.CAbbr source in sourceList)
			{
				destList.Add(Convert(source));
			}
			return destList;
		}

		/// <summary>
		/// データを変換します。 CAbbr
		/// </summary>
		/// <param name="source">起点となるオブジェクトを指定します</param>
		/// <returns>コンバートされたオブジェクトを戻します</returns>
		public static DataObjectV727.Device.Address.CAbbr Convert(
			V716.Device.Address.CAbbr source)
		{
			V727.Device.Address.CAbbr dest = new V727.Device.Address.CAbbr();
			// Defaults are set first, so any field the reflection copy leaves untouched keeps its
			// default value.
			dest.SetDefault(true);
			// The object-typed alias is needed because Transfer takes its target by ref as object;
			// at this point it refers to the same instance as dest.
			object objDest = dest as object;

			CTransferByReflection.Transfer(source,
				ref objDest, CTransferByReflection.CopyMethod.FieldToField);

			// This is set after the transfer, so the mapped V727 flag overrides whatever the field
			// copy left in EditFlag.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			return dest;
		}
		#endregion "その他"
	}
}
#endregion ============V711toV727============
