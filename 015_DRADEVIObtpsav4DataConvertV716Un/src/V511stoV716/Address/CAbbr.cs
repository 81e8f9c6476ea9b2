/*
 * Converts V511s CAbbr entries into V716 ones by three routes. CreateCollection and MoveCollection
 * drop entries whose send mode is NotRegistered and copy fields one by one through ConvertItem.
 * ConvertItem forces the V716 licence mode to "Level" with group "0" and adjusts the fax modem
 * flags. CreateCollection builds a new list, while MoveCollection overwrites existing destination
 * entries flagged Registered or Modified. The Convert overloads copy every entry without
 * filtering, through reflection onto a defaulted V716 object. Every route ends by mapping the edit
 * flag through CCommon.GetEditFlag.
 */
using System;
using DataObjV511s=DRADEVIO.bt.psa.v4.DataObjectV511s;
using DataObjV716=DRADEVIO.bt.psa.v4.DataObjectV716;
using DataConvCommon=DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V511stoV716.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V511stoV716.Address
{
	/// <summary>
	/// V511s→V716 CAbbrクラスのデータ変換を集約するクラスです。
	/// </summary>
	public class CAbbr
	{
		#region 公開メソッド

		/// <summary>
		/// CAbbrCollection構造体を生成し返します(データ全部更新フラグ)。
		/// </summary>
		/// <param name="sourceList">コンボート元となる短縮送信先情報の配列</param>
		/// <returns>コンボートされた短縮送信先</returns>
		public static DataObjV716.Device.Address.CAbbrCollection CreateCollection
			(DataObjV511s.Device.Address.CAbbrCollection sourceList)
		{
			// A new list is returned even when no entry passes the filter, and a null sourceList
			// throws when it is enumerated.
			DataObjV716.Device.Address.CAbbrCollection destList = new DataObjV716.Device.Address.CAbbrCollection();
			foreach (DataObjV511s.Device.Address.CAbbr item in sourceList)
			{
				// wkItem is reset to null on each pass, so ConvertItem allocates a fresh V716
				// entry every time.
				DataObjV716.Device.Address.CAbbr wkItem = null;
				// Entries whose send mode is NotRegistered are dropped, so the result can be
				// shorter than sourceList while keeping the source order of the rest.
				if (IsEnableSendMode(item))
				{
					destList.Add(ConvertItem(item, ref wkItem));
				}
			}
			return destList;
		}

		/// <summary>
		///  短縮送信先情報情報を移します。
		/// </summary>
		/// <param name="sourceList">移す元となる短縮送信先情報配列</param>
		/// <param name="destList">移す先となる短縮送信先情報配列</param>
		/// <param name="intStartIndex">移す先の開始番目を指します</param>
		/// <returns>移したデータ個数</returns>
		public static int MoveCollection
			(DataObjV511s.Device.Address.CAbbrCollection sourceList,
			ref DataObjV716.Device.Address.CAbbrCollection destList,
			int intStartIndex)
		{
			// arrEditFlagCheckSubscript collects, in ascending order, the destination indices that
			// may be overwritten, and intEditFlagCheckCount is its fill count. intMoveCount counts
			// the source entries actually written and becomes the return value.
			int[] arrEditFlagCheckSubscript = null;
			int intEditFlagCheckCount = 0;
			int intMoveCount = 0;

			// 移す先から、編集マーク『＊』の位置を管理させます
			DataObjV716.Device.Address.CAbbrCollection oAbbrCollectionDest = destList;
			// Start must not exceed the last index. With Count 10 and start 10, nothing is
			// scanned and 0 is returned.
			if (intStartIndex <= oAbbrCollectionDest.Count - 1)
			{
				// Only destination entries flagged Registered or Modified are recorded, and
				// entries with any other flag are never touched by this method.
				for (int index = intStartIndex; index <= oAbbrCollectionDest.Count - 1; index++)
				{
					switch (oAbbrCollectionDest[index].EditFlag)
					{
						case DataObjV716.Device.Common.CEnumDefine.EEditFlag.Registered:
						case DataObjV716.Device.Common.CEnumDefine.EEditFlag.Modified:
							//ArrayCopyを使用して配列を拡張。
							int[] wkEditFlagCheckSubscript = arrEditFlagCheckSubscript;
							// The index array grows by one element per match. Math.Min always
							// resolves to the old length, so all earlier indices are copied.
							// Example: after indices 3 and 5 are stored, a match at 8 allocates
							// length 3, copies {3,5} and stores 8 at position 2.
							arrEditFlagCheckSubscript = new int[intEditFlagCheckCount + 1];
							if (wkEditFlagCheckSubscript != null)
							{
								Array.Copy(wkEditFlagCheckSubscript,
									arrEditFlagCheckSubscript,
									Math.Min(intEditFlagCheckCount + 1, wkEditFlagCheckSubscript.Length));
							}
							arrEditFlagCheckSubscript[intEditFlagCheckCount] = index;
							intEditFlagCheckCount++;
							break;
						default:
							// continue moves to the next index; it has the same effect as break
							// here because nothing follows the switch in the loop body.
							continue;
					}
				}

				// 移す先には、編集マーク『＊』があれば、転送します
				if (intEditFlagCheckCount > 0)
				{
					// Source entries are matched to slots by position, not by AbbrNo. Only
					// Registered or Modified entries that also pass IsEnableSendMode count.
					foreach (DataObjV511s.Device.Address.CAbbr item in sourceList)
					{
						switch (item.EditFlag)
						{
							case DataObjV511s.Device.Common.CEnumDefine.EEditFlag.Registered:
							case DataObjV511s.Device.Common.CEnumDefine.EEditFlag.Modified:
								// The intMoveCount < intEditFlagCheckCount test keeps the slot
								// lookup below inside the recorded indices.
								if (IsEnableSendMode(item) && intMoveCount < intEditFlagCheckCount)
								{
								// The n-th eligible source entry lands in the n-th recorded slot.
								// Once every recorded slot is filled, further eligible entries
								// are skipped.
								DataObjV716.Device.Address.CAbbr wkItem = oAbbrCollectionDest[arrEditFlagCheckSubscript[intMoveCount]];
								// ConvertItem writes into the existing destination object in
								// place, so the slot keeps the same instance in destList, and its
								// EditFlag is replaced by the mapped source flag.
								ConvertItem(item, ref wkItem);
								intMoveCount ++;
								}
								break;
							default:
								continue;
						}
					}
				}
			}

			// Returns the number of overwritten slots, which is at most the number of recorded
			// slots, or 0 when the start is past the end or no slot is marked. Example: slots at 2
			// and 7 with three eligible sources give 2, and the third source is ignored.
			return intMoveCount;
		}

		/// <summary>
		/// SendModeにNoSetting、NoSettingEx、NoSetttingEx2が入っているかを判定して、
		/// 入っていればfalseを返し、入っていなかったらtrueを返します。
		/// </summary>
		/// <param name="source">コンボート元となる短縮送信先情報</param>
		/// <returns>trueは短縮送信先情報使用が可能。falseの場合は短縮送信情報は設定されていない状態</returns>
		private static bool IsEnableSendMode(DataObjV511s.Device.Address.CAbbr source)
		{
			// Returns false only when WhatIsMySendMode yields NotRegistered; every other send mode
			// counts as usable.
			DataObjV511s.Device.Common.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();
			if (( sendMode == DataObjV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered)
			|| ((sendMode == DataObjV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered)
			|| (sendMode == DataObjV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered)))
			{
				return false;
			}
			else
			{
				return true;
			}
		}

		/// <summary>
		/// V511s→V716 CAbbrクラスのデータ変換をするメソッドです
		/// </summary>
		/// <param name="source">コンボート元となる短縮送信先情報インスタンス</param>
		/// <param name="dest">コンボートされてくる短縮送信先情報インスタンス</param>
		/// <returns>コンボート結果</returns>
		public static DataObjV716.Device.Address.CAbbr ConvertItem
			(DataObjV511s.Device.Address.CAbbr source,
			ref DataObjV716.Device.Address.CAbbr dest)
		{
			// A null dest gets a new object, which the caller receives through the ref parameter
			// as well as the return value. A non-null dest is updated in place and returned.
			if (dest == null)
			{
				dest = new DataObjV716.Device.Address.CAbbr();
			}

			// Fields are copied by hand into the nested objects that dest already holds, so dest's
			// SendConfiguration, FaxConfiguration and their children must be non-null. The
			// source's nested objects must also be non-null, or a NullReferenceException results.
			dest.AbbrNo = source.AbbrNo;
			dest.Name = source.Name;
			dest.SearchKey = source.SearchKey;
			dest.IsWellUse = source.IsWellUse;
			dest.EnableCommunicationSetting = source.EnableCommunicationSetting;
			// 機能共通 機能発信元情報、旧機種からきているので、必ずLevelとする機能看板No 0になるように設定する
			dest.ReferLicence = new DataObjV716.Device.Address.Parameter.CReferLicence();
			// The licence is always replaced by a new object, so any earlier licence on a reused
			// dest is discarded; only ReferPossibleLevel comes from the source.
			dest.ReferLicence.UseReferLicence = "Level";
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dest.ReferLicence.ReferGroupNo = "0";

			DataObjV716.Device.Address.Parameter.CSendConfiguration destSendConfiguration = dest.SendConfiguration;
			// 短縮番号作成
			destSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
			// 端末通知情報
			DataObjV716.Device.Address.Parameter.CNotificationMode destNoticeMode = destSendConfiguration.NotificationMode;
			destNoticeMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
			destNoticeMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
			// Email情報
			DataObjV716.Device.Address.Parameter.CEmailInfo destEmailInfo = destSendConfiguration.EmailInfo;
			destEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
			destEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
			// 送信して欲しい情報
			destSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
			// 送信時使用する情報
			DataObjV716.Device.Address.Parameter.CAddressInfo destAddressInfo = destSendConfiguration.AddressInfo;
			destAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
			destAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
			DataObjV716.Device.Address.Parameter.CFtpServerMode destFtpServerMode = destAddressInfo.FtpServerMode;
			destFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
			destFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
			destFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
			destFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
			destFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
			destFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
			destFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
			destFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
			DataObjV716.Device.Address.Parameter.CSmbMode destSmbMode = destAddressInfo.SmbMode;
			destSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
			destSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
			destSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
			destSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
			DataObjV716.Device.Address.Parameter.CBoxMode destBoxMode = destAddressInfo.BoxMode;
			destBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
			destBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
			destAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
			destAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
			destAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
			DataObjV716.Device.Address.Parameter.CIPAddressFaxMode destIPAddressFaxMode = destAddressInfo.IPAddressFaxMode;
			destIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
			destIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
			DataObjV716.Device.Address.Parameter.CWebDavMode destWebDavMode = destAddressInfo.WebDavMode;
			destWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
			destWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
			destWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
			destWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
			destWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
			destWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
			destWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
			// SendModeでの送信時で使用する短縮双方向No・グループ宛先情報を蓄積する変数
			// SendModeでの送信時で使用するグループ短縮宛先No
			destAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
			// AbbrNo and GroupAbbrNo are copied as stored, with no check that they refer to
			// entries present in the converted collections.
			destAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
			// SMIMEの必要な情報
			destAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
			destAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
			destAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
			destAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
			destAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

			// ファクス関連
			DataObjV716.Device.Address.Parameter.CFaxConfiguration destFaxConfiguration = dest.FaxConfiguration;
			DataObjV716.Device.Address.Parameter.CNetworkFaxMode destNetworkFaxMode = destFaxConfiguration.NetworkFaxMode;
			destNetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
			DataObjV716.Device.Address.Parameter.CFaxCommonMode destFaxCommonMode = destFaxConfiguration.FaxCommonMode;
			destFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
			DataObjV716.Device.Address.Parameter.CCommLine destCommLine = destFaxCommonMode.CommLine;
			destCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
			destCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
			// 情報
			destFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
			destFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
			// V716通信IsEcmOFFとIsV34ModemOFF両方ともTRUEの場合、V34はみになります
			destFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
			// When the source has both flags true, the result is IsEcmOFF true and IsV34ModemOFF
			// false; any other combination is copied unchanged.
			if (destFaxCommonMode.IsV34ModemOFF && destFaxCommonMode.IsEcmOFF)
			{
				// 通信の標準動作させるため
				destFaxCommonMode.IsV34ModemOFF = false;
			}

			DataObjV716.Device.Address.Parameter.CInOutSide destInOutSide = destFaxCommonMode.InOutSide;
			destInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
			destInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
			destFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
			destFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
			DataObjV716.Device.Address.Parameter.CFaxSendMode destFaxSendMode = destFaxConfiguration.FaxSendMode;
			destFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
			destFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
			destFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
			destFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
			destFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
			DataObjV716.Device.Address.Parameter.CTimer destTimer = destFaxSendMode.Timer;
			destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
			DataObjV716.Device.Address.Parameter.CTimeAccessValue destTimeAccessValue = destTimer.TimeAccessValue;
			destTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
			destTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
			destFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
			destFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
			DataObjV716.Device.Address.Parameter.CCapability destCapability = destFaxConfiguration.IfaxMode.Capability;
			destCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
			DataObjV716.Device.Address.Parameter.CResolutionCapability destResolutionCapability = destCapability.ResolutionCapability;
			// The V511s resolution flags are strings, and ChengeBoolean turns them into bools,
			// with an empty string meaning false.
			destResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
			destResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
			destResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
			destResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
			destResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
			DataObjV716.Device.Address.Parameter.CPaperCapability destPaperCapability = destCapability.PaperCapability;
			destPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
			destPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
			destPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
			DataObjV716.Device.Address.Parameter.CCompression destCompression = destCapability.Compression;
			destCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
			destCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
			destCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
			destCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

			// 編集マーク更新
			dest.EditFlag = DataConvCommon.CCommon.GetEditFlag(source.EditFlag);

			// The edit flag is set last, so it reflects the source flag even when dest came from
			// an existing collection entry.
			return dest;
		}

		/// <summary>
		/// true or false に変換する
		/// </summary>
		/// <param name="strParam">変更元文字列</param>
		/// <returns>変更結果</returns>
		private static bool ChengeBoolean(string strParam)
		{
			// An empty string gives false. Other text goes to Convert.ToBoolean, which accepts
			// "True" or "False" in any letter case with surrounding white space and throws
			// FormatException on anything else.
			if (strParam == "")
			{
				return false;
			}
			return System.Convert.ToBoolean(strParam);
		}

		/// <summary>
		/// CAbbrCollection構造体を生成し返します。
		/// </summary>
		/// <param name="sourceList">コンボート元となる短縮送信先情報インスタンス</param>
		/// <returns>コンボートされた短縮送信先情報</returns>
		public static DataObjV716.Device.Address.CAbbrCollection Convert
			(DataObjV511s.Device.Address.CAbbrCollection sourceList)
		{
			// Unlike CreateCollection, no entry is filtered out by send mode, so the result has
			// the same count and order as sourceList.
			DataObjV716.Device.Address.CAbbrCollection destList = new DataObjV716.Device.Address.CAbbrCollection();
			// 順番保持
			foreach (DataObjV511s.Device.Address.CAbbr item in sourceList)
			{
				destList.Add(Convert(item));
			}
			return destList;
		}

		/// <summary>
		/// V511s→V716 CAbbrクラスのデータ変換メソッド
		/// </summary>
		/// <param name="source">コンボート元となる短縮送信先情報</param>
		/// <returns>コンボート結果</returns>
		public static DataObjV716.Device.Address.CAbbr Convert(DataObjV511s.Device.Address.CAbbr source)
		{
			// 初期化
			DataObjV716.Device.Address.CAbbr dest = new DataObjV716.Device.Address.CAbbr();
			// SetDefault(true) fills dest first, so members not written by the reflection copy
			// keep the values set here.
			dest.SetDefault(true);

			//リフレクションを使用して、メンバを転送する。
			object destVal = (object)dest;
			// dest is passed through an object local because the ref parameter is typed object.
			// After the call the method keeps working on dest, not on destVal.
			CTransferByReflection.Transfer(source, ref destVal, CTransferByReflection.CopyMethod.PropToField);

			// 編集マーク更新
			dest.EditFlag = DataConvCommon.CCommon.GetEditFlag(source.EditFlag);

			// EditFlag is assigned after the reflection copy, so the mapped value overrides
			// whatever the copy wrote there.
			return dest;
		}
		#endregion
	}
}
