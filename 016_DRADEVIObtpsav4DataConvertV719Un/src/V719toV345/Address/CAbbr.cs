/*
 * Converts V719 address book entries into V345 entries. CreateCollection builds a new list and
 * keeps only entries whose send mode passes IsEnableSendMode. MoveCollection writes qualifying
 * sources over selected slots of an existing V345 list. Both go through ConvertItem, which copies
 * fields one by one into a given or new destination. The Convert overloads instead convert every
 * entry with SetDefault plus a reflection transfer, and in all paths the edit flag is mapped last
 * through CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV345.Common;

using V719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine;
using V719ADDRESS = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using V345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV345.Address
{
	/// <summary>
	/// アドレス帳情報
	/// </summary>
	public class CAbbr
	{
		/// <summary>
		/// コレクションインスタンスを生成します。
		/// </summary>
		/// <param name="sourceList">アドレス帳情報コレクション</param>
		/// <returns>アドレス帳情報コレクション</returns>
		public static V345.Address.CAbbrCollection CreateCollection(V719ADDRESS.CAbbrCollection sourceList)
		{
			// Source order is kept, but entries with a NotRegistered, Fax or Ifax send mode are
			// dropped, so the result can be shorter than sourceList; an empty source gives an
			// empty list. dest is reset to null for each entry, so ConvertItem makes a new item
			// every time.
			V345.Address.CAbbrCollection destList = new V345.Address.CAbbrCollection();

			foreach (V719ADDRESS.CAbbr source in sourceList)
			{
				V345.Address.CAbbr dest = null;
				if (IsEnableSendMode(source))
				{
					// 使用可能な送信方式の場合追加
					destList.Add(ConvertItem(source, ref dest));
				}
			}

			return destList;
		}

		/// <summary>
		/// コレクションのデータを移動します。
		/// </summary>
		/// <param name="sourceList">転送前のコレクション</param>
		/// <param name="destList">転送先コレクション</param>
		/// <param name="intStartIndex">開始インデックス</param>
		/// <returns>正常に値が設定された場合は処理された件数</returns>
		public static int MoveCollection(V719ADDRESS.CAbbrCollection sourceList, ref V345.Address.CAbbrCollection destList, int intStartIndex)
		{
			// 変換先の移動する要素を特定する
			int[] intMoveDestAbbrIndexs = null;
			// intChangedItemCount counts the destination slots found; intMoveIndex counts the
			// sources written into them and is the value returned.
			int intChangedItemCount = 0;
			int intMoveIndex = 0;

			// 未設定の要素を変更するとき
			if (intStartIndex <= (destList.Count - 1))
			{
				// Scans from intStartIndex to the end and records, in order, each index whose flag
				// is Deleted or Registered; only those slots may be overwritten. intStartIndex
				// must not be negative, and when it is past the last index nothing is recorded and
				// 0 is returned.
				for (int intDestAbbrIndex = intStartIndex; intDestAbbrIndex <= destList.Count - 1; intDestAbbrIndex++)
				{
					switch (destList[intDestAbbrIndex].EditFlag)
					{
						case V345.Common.CEnumDefine.EEditFlag.Deleted:
						case V345.Common.CEnumDefine.EEditFlag.Registered:
							int[] intUnchangedAbbrIndexs = intMoveDestAbbrIndexs;
							// The index array grows by one per hit: the old entries, exactly
							// intChangedItemCount of them, are copied into a new array one longer,
							// and then the new index goes in the last slot.
							intMoveDestAbbrIndexs = new int[intChangedItemCount + 1];
							if (intUnchangedAbbrIndexs != null)
							{
								Array.Copy(intUnchangedAbbrIndexs, intMoveDestAbbrIndexs, Math.Min(intChangedItemCount + 1, intUnchangedAbbrIndexs.Length));
							}
							intMoveDestAbbrIndexs[intChangedItemCount] = intDestAbbrIndex;
							intChangedItemCount++;
							break;
					}
				}
			}

			// 変更を行うアドレス帳情報が存在する場合
			if (intChangedItemCount > 0)
			{
				// Sources are matched to the recorded slots in order. Example: with dest flags
				// [Registered, any other flag, Deleted, Registered] and intStartIndex 1, slots {2,
				// 3} are recorded. Given sources [Unchanged, one with another flag, Appended with
				// a Fax send mode, Modified], the first is written into slot 2, the second is
				// skipped by its flag, the third by its send mode, the fourth is written into slot
				// 3, and the method returns 2.
				foreach (V719ADDRESS.CAbbr source in sourceList)
				{
					// 設定情報種別を判断する
					switch (source.EditFlag)
					{
						case V719.EEditFlag.Modified:
						case V719.EEditFlag.Appended:
						case V719.EEditFlag.Unchanged:
							// Once every recorded slot is used, further qualifying sources are
							// ignored rather than appended, so the list length never changes;
							// ConvertItem overwrites the existing destination object in place,
							// including its edit flag.
							if (IsEnableSendMode(source) && intMoveIndex < intChangedItemCount)
							{
								// 移動先のアイテムを取得する
								V345.Address.CAbbr dest = destList[intMoveDestAbbrIndexs[intMoveIndex]];
								// Addressを更新する
								ConvertItem(source, ref dest);
								intMoveIndex++;
							}
							break;
						default:
							break;
					}
				}
			}
			// Returns how many destination entries were overwritten: 0 when no Deleted or
			// Registered slot was found or no source qualified.
			return intMoveIndex;
		}

		/// <summary>
		/// 送信方式を判断し使用可能か判定します。
		/// </summary>
		/// <param name="source">設定</param>
		/// <returns>使用するかどうか</returns>
		private static bool IsEnableSendMode(V719ADDRESS.CAbbr source)
		{
			// Only the NotRegistered, Fax and Ifax modes are rejected; any other value of the enum
			// is accepted.
			V719.SendModeType intSendMode = source.WhatIsMySendMode();
			switch (intSendMode)
			{
				case V719.SendModeType.NotRegistered:
				case V719.SendModeType.Fax:
				case V719.SendModeType.Ifax:
					return false;
				default:
					return true;
			}
		}

		/// <summary>
		/// 単アイテムのデータ変換を行います。
		/// </summary>
		/// <param name="source">変換元アイテム</param>
		/// <param name="dest">変換先アイテム</param>
		/// <returns>変換先アイテム</returns>
		public static V345.Address.CAbbr ConvertItem(V719ADDRESS.CAbbr source, ref V345.Address.CAbbr dest)
		{
			// 値がなければ生成
			if (dest == null)
			{
				// A null dest gets a new item. A non-null one, as passed by MoveCollection, is
				// filled in place and keeps its own sub-objects, because the sections below write
				// into dest's existing parts rather than replacing them.
				dest = new V345.Address.CAbbr();
			}

			#region AbbrList
			dest.AbbrNo = source.AbbrNo;
			dest.Name = source.Name;
			dest.SearchKey = source.SearchKey;
			dest.IsWellUse = source.IsWellUse;
			dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

			// ReferLicence is always replaced: its use is forced to "Level" and its group number
			// to "0", and only the reference level comes from the source.
			dest.ReferLicence = new V345.Address.Parameter.CReferLicence();
			dest.ReferLicence.UseReferLicence = "Level";
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dest.ReferLicence.ReferGroupNo = "0";
			#endregion アドレス帳情報

			#region 送信アドレス
			// 送信アドレス
			V345.Address.Parameter.CSendConfiguration destSendConfiguration = dest.SendConfiguration;
			// From here on, values are written into the send configuration objects dest already
			// holds, so dest must provide a non-null SendConfiguration, NotificationMode,
			// EmailInfo, AddressInfo and their mode parts, and the source must provide the
			// matching parts.
			destSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
			V345.Address.Parameter.CNotificationMode destNotificationMode = destSendConfiguration.NotificationMode;
			destNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
			destNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
			V345.Address.Parameter.CEmailInfo destEmailInfo = destSendConfiguration.EmailInfo;
			destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
			destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

			destSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
			V345.Address.Parameter.CAddressInfo destAddressInfo = destSendConfiguration.AddressInfo;
			destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
			destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
			V345.Address.Parameter.CFtpServerMode destFtpServerMode = destAddressInfo.FtpServerMode;
			destFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
			destFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
			destFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
			destFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
			destFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
			destFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
			destFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
			destFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
			V345.Address.Parameter.CSmbMode destSmbMode = destAddressInfo.SmbMode;
			destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
			destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
			destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
			destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
			V345.Address.Parameter.CBoxMode destBoxMode = destAddressInfo.BoxMode;
			destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
			destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
			destAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
			destAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
			destAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
			V345.Address.Parameter.CIPAddressFaxMode destIPAddressFaxMode = destAddressInfo.IPAddressFaxMode;
			destIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
			destIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
			V345.Address.Parameter.CWebDavMode destWebDavMode = destAddressInfo.WebDavMode;
			destWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
			destWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
			destWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
			destWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
			destWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
			destWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
			destWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

			destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
			destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

			destAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
			destAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
			destAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
			destAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
			destAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
			#endregion 送信アドレス

			#region Faxコンフィグレーション
			// Faxコンフィグレーション
			V345.Address.Parameter.CFaxConfiguration destFaxConfiguration = dest.FaxConfiguration;
			destFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

			// Faxコモンモード
			V345.Address.Parameter.CFaxCommonMode destFaxCommonMode = destFaxConfiguration.FaxCommonMode;
			// Faxコモンモード.Fax機能
			destFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
			// Faxコモンモード.使用回線
			V345.Address.Parameter.CCommLine destCommLine = destFaxCommonMode.CommLine;
			destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
			destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
			// CommLine is set to "None" only for Line3 or Line4; for any other line it keeps what
			// dest already had, which on a reused item may be a value from an earlier conversion.
			// The source Line must be non-null for Equals to be called.
			if (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") ||
				source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4"))
			{
				destCommLine.CommLine = "None";
			}

			// Faxコモンモード.国外送信機能設定
			destFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
			// Faxコモンモード.ECM機能設定
			destFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
			destFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

			// Faxコモンモード.InOutSide
			V345.Address.Parameter.CInOutSide destInOutSide = destFaxCommonMode.InOutSide;
			destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
			destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
			// Faxコモンモード.原稿枚数確認設定
			destFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
			// Faxコモンモード.送信結果確認設定
			destFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

			// ファックス送信モード
			V345.Address.Parameter.CFaxSendMode destFaxSendMode = destFaxConfiguration.FaxSendMode;
			// ファックス送信モード.プログラム即時送信設定
			destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
			// ファックス送信モード.パスワード・セキュリティーボックス送信機能
			destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
			// ファックス送信モード.ポーリング送信機能
			destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
			// ファックス送信モード.F送信機能
			destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
			// ファックス送信モード.ID送信機能
			destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
			// ファックス送信モード.タイマー送信機能
			V345.Address.Parameter.CTimer destTimer = destFaxSendMode.Timer;
			destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
			V345.Address.Parameter.CTimeAccessValue destTimeAccessValue = destTimer.TimeAccessValue;
			destTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
			destTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
			// ファックス送信モード.送信情報通知設定
			destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
			// ファックス送信モード.ダイヤル送信設定
			destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

			// Ifaxモード
			V345.Address.Parameter.CCapability destCapability = destFaxConfiguration.IfaxMode.Capability;
			// Ifaxモード.Ifax機能設定
			destCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
			V345.Address.Parameter.CResolutionCapability destResolutionCapability = destCapability.ResolutionCapability;
			// The source resolution flags are strings and are turned into booleans by
			// ChengeBoolean, so an empty string reads as false.
			destResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
			destResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
			destResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
			destResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
			destResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
			V345.Address.Parameter.CPaperCapability destPaperCapability = destCapability.PaperCapability;
			destPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
			destPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
			destPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
			V345.Address.Parameter.CCompression destCompression = destCapability.Compression;
			destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
			destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
			destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
			destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
			#endregion Faxコンフィグレーション

			// The edit flag is set last, after all data fields, and CCommon.GetEditFlag maps it
			// between the two enums.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}

		#region 共通メソッド
		/// <summary>
		/// stringからboolに変換します。
		/// </summary>
		/// <param name="strParam">string型の値</param>
		/// <returns>bool型の値</returns>
		private static Boolean ChengeBoolean(string strParam)
		{
			// Empty text yields false. Otherwise Convert.ToBoolean accepts "True" or "False" in
			// any case and ignores surrounding white space; it returns false for null and throws
			// FormatException for any other text, such as "1".
			if (strParam == "")
			{
				return false;
			}
			return System.Convert.ToBoolean(strParam);
		}
		#endregion 共通メソッド

		#region バージョンアップ用メソッド
		/// <summary>
		/// collectionの変換を行います。
		/// </summary>
		/// <param name="sourceList">変換前アドレス帳情報のコレクション</param>
		/// <returns>変換後アドレス帳情報</returns>
		public static V345.Address.CAbbrCollection Convert(V719ADDRESS.CAbbrCollection sourceList)
		{
			// 返却用コレクション
			V345.Address.CAbbrCollection destList = new V345.Address.CAbbrCollection();
			// Unlike CreateCollection, this keeps every source entry whatever its send mode, and
			// converts each one through the single-item Convert rather than ConvertItem.
			foreach (V719ADDRESS.CAbbr source in sourceList)
			{
				destList.Add(Convert(source));
			}

			return destList;

		}

		/// <summary>
		/// 1要素の変換を行います。
		/// </summary>
		/// <param name="source">変換前アドレス帳情報</param>
		/// <returns>変換後アドレス帳情報</returns>
		public static V345.Address.CAbbr Convert(V719ADDRESS.CAbbr source)
		{
			// 返却用
			V345.Address.CAbbr dest = new V345.Address.CAbbr();

			// 初期化処理
			dest.SetDefault(true);

			// アプリ資源用部分変換
			object objDest = dest;
			// SetDefault(true) runs first, so members the reflection transfer does not set keep
			// their defaults. dest is passed as an object because Transfer takes an object
			// reference, and FieldToProp selects its copy method.
			CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.FieldToProp);

			// EditFlag is assigned after the transfer, so the mapped value is what the item ends
			// with regardless of the transfer.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);


			return dest;
		}
		#endregion	バージョンアップ用メソッド
	}
}
