/*
 * Converts V79 CAbbr objects into V40 ones, either as new collections or by overwriting items
 * already held in a V40 list. CreateCollection and MoveCollection both use IsEnableSendMode to
 * drop entries whose send mode is NotRegistered. Both hand each accepted entry to ConvertItem,
 * which copies properties one by one into a new or existing V40 item. MoveCollection pairs
 * accepted source entries, in order, with V40 entries from a start index onward whose EditFlag is
 * Appended or Modified. The Convert overloads take every entry and rely on SetDefault plus a
 * reflection-based transfer instead.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV40.Address
{
	/// <summary>
	/// Holds only static members, so no state is shared between calls.
	/// </summary>
	public class CAbbr
	{
		/// <summary>
		/// V79データオブジェクトをV40データオブジェクトに変換
		/// </summary>
		/// <param name="sourceList">変換元</param>
		/// <returns>変換データ</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection sourceList)
		{

			// Starts empty, so an empty or fully filtered source yields an empty collection rather
			// than null.
			DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection returnValue = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection();

			foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source in sourceList)
			{
				// Passing null lets ConvertItem create a fresh V40 item; for example, three
				// sources of which one is NotRegistered give a collection of two new items in
				// source order.
				DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr destItem = null;
				if (CAbbr.IsEnableSendMode(source))
				{
					returnValue.Add(CAbbr.ConvertItem(source, ref destItem));
				}
			}
			return returnValue;
		}


		/// <summary>
		/// V40データオブジェクトに変換
		/// </summary>
		/// <param name="sourceList">変換元</param>
		/// <param name="destList">変換後</param>
		/// <param name="intStartIndex">変換後のインデックス</param>
		/// <returns>変換したデータ数</returns>
		public static int MoveCollection(
			DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection sourceList,
			ref DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection destList,
			int intStartIndex)
		{
			// Positions in destList that may be overwritten, in ascending index order; it stays
			// null until the first match.
			int[] lstModifyIndex = null;

			// intModifyIndex counts collected positions and intRetCount counts source items
			// written, and the check below keeps intRetCount from exceeding intModifyIndex.
			int intModifyIndex = 0;
			int intRetCount = 0;

			// destList is never reassigned, so destBuff is the caller's own collection and every
			// write below lands in its items in place.
			DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection destBuff = destList;
			// Nothing is written and 0 is returned when intStartIndex is past the last index.
			if (intStartIndex <= (destBuff.Count - 1))
			{
				int intEndIndex = destBuff.Count - 1;

				// 宛先指定ワンタッチの変更・追加・削除情報（EditFlag）を参照し、変更・追加アイテムのみ、
				for (int index = intStartIndex; index <= intEndIndex; index++)
				{
					DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag enumEditItem = destBuff[index].EditFlag;
					// Only Appended or Modified V40 entries are treated as slots; entries with any
					// other flag are left untouched.
					if (enumEditItem == DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended || enumEditItem == DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified)
					{
						int[] lstModifyIndexBuff = lstModifyIndex;
						// The array grows by one element per match and Array.Copy moves the
						// earlier entries across; the old length always equals intModifyIndex, so
						// Math.Min copies all of them. For example, after indices 2 and 4 are
						// found the array is {2, 4}.
						lstModifyIndex = new int[intModifyIndex + 1];
						if (lstModifyIndexBuff != null)
						{
							Array.Copy(lstModifyIndexBuff, lstModifyIndex, Math.Min(intModifyIndex + 1, lstModifyIndexBuff.Length));
						}

						lstModifyIndex[intModifyIndex] = index;
						intModifyIndex++;
					}
				}

				// With no slots there is nothing to overwrite, so sourceList is not walked and 0
				// is returned.
				if (intModifyIndex > 0)
				{
					foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source in sourceList)
					{
						// 宛先指定ワンタッチのEditFlagは以下のみ（それ以外は無視する）
						// ・None
						// ・Updated
						// ・Added
						DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag enumEditItem = source.EditFlag;
						// Only source items flagged Added, Registered or Modified are matched to a
						// slot; items with other flags are passed over without using up a slot.
						if (enumEditItem == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Added
											   || enumEditItem == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered
											   || enumEditItem == DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified)
						{
							// 以下の場合はコレクションへ入れない
							// ・送信先情報で使用できない送信モード
							//   - リモートスキャン
							//   - プリンタドライバ
							if (CAbbr.IsEnableSendMode(source) && intRetCount < intModifyIndex)
							{
								// Accepted source items beyond the collected Add or Update slots
								// are skipped, because intRetCount indexes lstModifyIndex
								// directly.
								DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr destItem = destBuff[lstModifyIndex[intRetCount]];

								// A non-null destItem is filled in place by ConvertItem, so the
								// entry already in destBuff is updated. Example: destList has 5
								// items, intStartIndex is 2, and items 2 to 4 are Modified, None
								// and Appended, so the slots are {2, 4}. Sources A (Added), B
								// (None), C (Modified) and D (Registered), all with enabled send
								// modes, write A into item 2 and C into item 4. D is skipped, and
								// 2 is returned.
								CAbbr.ConvertItem(source, ref destItem);

								intRetCount++;
							}
						}
					}
				}
			}

			// The count is the number of V40 items overwritten, which is at most the number of
			// slots found.
			return intRetCount;
		}

		/// <summary>
		/// データ務管理で使用する送信モードか（Trueなら管理で使用する送信モード）
		/// </summary>
		/// <param name="source">判定を行う送信モード</param>
		/// <returns>判定結果</returns>
		private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source)
		{

			// データ務管理で使用する送信モードか（Trueなら管理で使用する送信モード）
			switch (source.WhatIsMySendMode())
			{
				// NotRegistered is the only mode rejected here; every other value falls to the
				// default branch and is accepted.
				case DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered:
					return false;
				default:
					break;
			}

			return true;
		}


		/// <summary>
		/// V79データオブジェクトをV40データオブジェクトに変換
		/// </summary>
		/// <param name="source">変換元</param>
		/// <param name="dest">変換後（Null可）</param>
		/// <returns>変換データ</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr ConvertItem(
			DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source,
			ref DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr dest)
		{
			// When dest is null, a new V40 item is created and assigned through ref, so the
			// caller's variable receives it; otherwise the given item is overwritten.
			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr();
			}
			// Only the members assigned below change; on an existing dest, every other member
			// keeps its earlier value.
			DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr top = dest;

			top.AbbrNo = source.AbbrNo;
			top.Name = source.Name;
			top.SearchKey = source.SearchKey;
			top.IsWellUse = source.IsWellUse;
			top.EnableCommunicationSetting = source.EnableCommunicationSetting;
			// ReferLicence is replaced with a new object instead of being filled in place, and
			// only ReferPossibleLevel comes from the source: UseReferLicence is always "Level" and
			// ReferGroupNo is always "0".
			top.ReferLicence = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter.CReferLicence();
			top.ReferLicence.UseReferLicence = "Level";
			top.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			top.ReferLicence.ReferGroupNo = "0";

			// From here on the nested objects of dest (SendConfiguration, its NotificationMode,
			// EmailInfo, AddressInfo and their sub-modes) are read and written in place, so they
			// must already exist on dest; the same holds for FaxConfiguration below.
			var sendConfig = top.SendConfiguration;
			sendConfig.SendGroup = source.SendConfiguration.SendGroup;
			var notificationMode = sendConfig.NotificationMode;
			notificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
			notificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
			var emailInfo = sendConfig.EmailInfo;
			emailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
			emailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
			sendConfig.TargetAddressType = source.SendConfiguration.TargetAddressType;

			var addressInfo = sendConfig.AddressInfo;
			addressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
			addressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
			var ftpInfo = addressInfo.FtpServerMode;
			ftpInfo.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
			ftpInfo.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
			ftpInfo.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
			ftpInfo.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
			ftpInfo.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
			ftpInfo.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
			ftpInfo.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
			ftpInfo.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
			var smbInfo = addressInfo.SmbMode;
			smbInfo.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
			smbInfo.User = source.SendConfiguration.AddressInfo.SmbMode.User;
			smbInfo.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
			smbInfo.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
			var boxInfo = addressInfo.BoxMode;
			boxInfo.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
			boxInfo.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
			addressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
			addressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
			addressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
			var ipFaxInfo = addressInfo.IPAddressFaxMode;
			ipFaxInfo.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
			ipFaxInfo.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
			var webInfo = addressInfo.WebDavMode;
			webInfo.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
			webInfo.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
			webInfo.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
			webInfo.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
			webInfo.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
			webInfo.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
			webInfo.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
			addressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
			addressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
			addressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
			addressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
			addressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
			addressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
			addressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

			// FaxConfiguration is copied member by member; apart from the CommLine rule and the
			// resolution flags, each value is taken as it is.
			var fax = top.FaxConfiguration;
			#region NetworkFax機種情報
			{
				fax.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
			}
			#endregion

			#region ファクス通信禁止
			{
				var fcm = fax.FaxCommonMode;
				fcm.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
				#region 通信回線指定
				var commline = fcm.CommLine;
				commline.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
				// The source Line must be non-null, since Equals is called on it in the check
				// below.
				commline.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
				// When the source line is Line3 or Line4, the V40 CommLine
				// is set to "None". Line is still copied from the source above.
				if (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") || source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4"))
				{
					commline.CommLine = "None";
				}
				#endregion
				fcm.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
				fcm.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
				fcm.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
				#region 社内・社外回線
				var inout = fcm.InOutSide;
				inout.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
				inout.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
				#endregion
				fcm.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
				fcm.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
			}
			#endregion

			#region ファックス送信設定
			{
				var fsm = fax.FaxSendMode;
				fsm.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
				fsm.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
				fsm.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
				fsm.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
				fsm.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

				#region 送信予約時間指定
				var timer = fsm.Timer;
				timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
				var time = timer.TimeAccessValue;
				time.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
				time.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
				#endregion
				fsm.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
				fsm.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
			}
			#endregion

			#region Inter-Fax設定
			{
				var capability = fax.IfaxMode.Capability;
				{
					capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
					#region 解像度
					var resol = capability.ResolutionCapability;
					// The source resolution flags are strings and are turned into booleans by
					// ChengeBoolean, so an empty string becomes false.
					resol.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
					resol.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
					resol.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
					resol.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
					resol.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
					#endregion
					#region 用紙（原稿幅）
					var paper = capability.PaperCapability;
					paper.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
					paper.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
					paper.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
					#endregion
					#region 圧縮
					var compression = capability.Compression;
					compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
					compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
					compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
					compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
					#endregion
				}
			}
			#endregion

			// EditFlag is set last, mapped from the V79 flag through CCommon.GetEditFlag, after
			// every other member has been filled.
			top.EditFlag = DataConvertV79.UnityToUnity.V79toV40.Common.CCommon.GetEditFlag(source.EditFlag);
			// dest and top are the same object, so returning dest returns the item filled above.
			return dest;
		}

		/// <summary>
		/// 真偽値を変換する
		/// </summary>
		/// <returns>真偽値に変換した値</returns>
		private static bool ChengeBoolean(string strParam)
		{
			// An empty string is treated as false before parsing, since Convert.ToBoolean rejects
			// it; other text goes to Convert.ToBoolean, which accepts "True" or "False" in any
			// case and throws FormatException for anything else.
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
		/// V79データオブジェクトをV40データオブジェクトに変換
		/// </summary>
		/// <param name="sourceList">変換元</param>
		/// <returns>変換データ</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection sourceList)
		{

			// Unlike CreateCollection, no send-mode filter is applied here, so every source item
			// gives exactly one V40 item in the same order.
			DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection returnValue = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection();

			foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source in sourceList)
			{
				returnValue.Add(Convert(source));
			}

			return returnValue;
		}


		/// <summary>
		/// V79データオブジェクトをV40データオブジェクトに変換
		/// </summary>
		/// <param name="source">変換元</param>
		/// <returns>変換データ</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source)
		{

			DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr returnValue = new DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr();

			// Defaults are applied first so that any V40 member the reflection copy does not write
			// keeps its default value.
			returnValue.SetDefault(true);

			// Transfer takes a ref object, so the item is passed through wk; returnValue still
			// refers to the original instance, so only changes made on that instance are returned.
			object wk = returnValue;

			CTransferByReflection.Transfer(source, ref wk, CTransferByReflection.CopyMethod.FieldToProp);

			// EditFlag is set after the reflection copy, so the flag mapped by GetEditFlag is the
			// one kept, whatever Transfer wrote.
			returnValue.EditFlag = DataConvertV79.UnityToUnity.V79toV40.Common.CCommon.GetEditFlag(source.EditFlag);
			return returnValue;
		}

	}
}
