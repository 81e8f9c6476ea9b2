/*
 * Converts V515s address-book entries into V727 entries. CreateCollection builds a fresh list and
 * skips entries whose send mode is None, Fax or Ifax. MoveCollection instead overwrites existing
 * destination entries flagged Modified or Appended, pairing them in order with qualifying source
 * entries. Both paths fill each entry through ConvertItem, a field-by-field copy that forces fixed
 * refer-licence values and clears a conflicting modem flag. Convert is a separate path that
 * applies defaults and then copies by reflection, with no send-mode filter.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V515stoV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V515stoV727.Address
{
	public class CAbbr
	{
		/// <summary>
		/// アドレス帳リストを作る処理
		/// </summary>
		/// <param name="sourceList">CDeviceクラスから取りだしたアドレス帳リスト</param>
		/// <returns>変換アドレス帳</returns>
		public static DataObjectV727.Device.Address.CAbbrCollection CreateCollection(DataObjectV515s.Device.Address.CAbbrCollection sourceList)
		{
			// An empty source gives an empty list, and entries keep their source order.
			DataObjectV727.Device.Address.CAbbrCollection destList = new DataObjectV727.Device.Address.CAbbrCollection();

			foreach (DataObjectV515s.Device.Address.CAbbr item in sourceList)
			{
				// This is reset to null on every pass, so ConvertItem allocates a new V727 entry
				// each time; reusing one variable would add the same object repeatedly and leave
				// every slot holding the last entry's values.
				DataObjectV727.Device.Address.CAbbr abbr = null;

				if (IsEnableSendMode(item) == false)
				{
					// Send機能無しはコンバートしない
					continue;
				}

				// アドレス帳リストに追加
				destList.Add(CAbbr.ConvertItem(item, ref abbr));
			}

			return destList;
		}


		/// <summary>
		/// アドレス帳リストの移動処理
		/// </summary>
		/// <param name="sourceList">コピー元</param>
		/// <param name="destList">コピー先</param>
		/// <param name="intStartIndex">処理開始インデックス</param>
		/// <returns>処理済み件数</returns>
		public static int MoveCollection(DataObjectV515s.Device.Address.CAbbrCollection sourceList, ref DataObjectV727.Device.Address.CAbbrCollection destList, int intStartIndex)
		{
			// Holds destination indices that may be overwritten; the array grows by one for each
			// match.
			int[] nowIndexArray = null;
			int workIndex = 0;
			int moveCount = 0;

			// This aliases the caller's list, so ConvertItem changes entries inside it in place;
			// destList itself is never reassigned.
			DataObjectV727.Device.Address.CAbbrCollection compDeviceDataList = destList;


			// Nothing is moved when the start index is past the last position; with three
			// entries and start index 3 the method returns 0 at once.
			if (intStartIndex <= compDeviceDataList.Count - 1)
			{

				// Example: destination flags [Registered, Modified, Appended, Modified] with start
				// index 1 collect indices [1, 2, 3], and workIndex ends at 3.
				for (int nowIndex = intStartIndex; nowIndex <= compDeviceDataList.Count - 1; nowIndex++)
				{
					DataObjectV727.Device.Common.CEnumDefine.EEditFlag _status = compDeviceDataList[nowIndex].EditFlag;
					if (((int)_status == (int)CEnumDefine.EEditFlag.Modified) ||
						((int)_status == (int)CEnumDefine.EEditFlag.Appended))
					{
						int[] keepArray = nowIndexArray;
						// The array is regrown to workIndex + 1. With workIndex 2, the old
						// length-2 array is copied, min(3, 2) = 2 elements, into a new length-3
						// array before the new index goes into slot 2.
						nowIndexArray = new int[workIndex + 1];

						if (keepArray != null)
						{
							Array.Copy(keepArray, nowIndexArray, Math.Min(workIndex + 1, keepArray.Length));
						}
						nowIndexArray[workIndex] = nowIndex;
						workIndex += 1;
					}
				}

				// With no writable slot, the source is never scanned and 0 is returned.
				if (workIndex > 0)
				{
					foreach (DataObjectV515s.Device.Address.CAbbr sourceItem in sourceList)
					{
						DataObjectV515s.Device.Common.CEnumDefine.EEditFlag status = sourceItem.EditFlag;
						// Only source entries flagged Registered, Modified or Appended are
						// candidates; any other flag is passed over without using a slot.
						if (((int)status == (int)DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Registered) ||
							((int)status == (int)DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified) ||
							((int)status == (int)DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended))
						{
							// The same send-mode filter as CreateCollection applies, so a Fax-only
							// source entry never takes a destination slot.
							if (IsEnableSendMode(sourceItem) == false)
							{
								// Send機能無しはコンバートしない
								continue;
							}

							// Once every collected slot has been filled, the remaining qualifying
							// source entries are not moved.
							if (moveCount >= nowIndexArray.Length)
							{
								break;
							}
							// The n-th qualifying source entry goes to the n-th collected slot.
							// Example: slots [1, 2, 3] and five qualifying sources overwrite
							// indices 1, 2 and 3 and return 3.
							DataObjectV727.Device.Address.CAbbr dest = compDeviceDataList[nowIndexArray[moveCount]];
							// dest is non-null here, so ConvertItem writes into the existing entry
							// rather than replacing it, and the slot's EditFlag becomes the
							// converted source flag.
							CAbbr.ConvertItem(sourceItem, ref dest);
							moveCount++;
						}
					}
				}
			}

			// The result is the number of entries overwritten, never more than the slots collected
			// or the qualifying source entries.
			return moveCount;
		}

		/// <summary>
		/// SendのModeなしか確認
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		private static bool IsEnableSendMode(DataObjectV515s.Device.Address.CAbbr source)
		{
			DataObjectV515s.Device.Common.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();

			// Returns true for any send mode other than None, Fax and Ifax; an entry with no send
			// mode is treated like a fax-only one.
			if (sendMode != DataObjectV515s.Device.Common.CEnumDefine.SendModeType.None &&
				sendMode != DataObjectV515s.Device.Common.CEnumDefine.SendModeType.Fax &&
				sendMode != DataObjectV515s.Device.Common.CEnumDefine.SendModeType.Ifax)
			{
				// FAX、i-Faxモード意外
				return true;
			}
			return false;
		}

		/// <summary>
		/// １件分のアドレス帳をCDeviceDataのアドレス帳へ変換し設定する
		/// </summary>
		/// <param name="source">１件分のアドレス帳</param>
		/// <param name="dest">対象のアドレス帳データ</param>
		/// <returns></returns>
		public static DataObjectV727.Device.Address.CAbbr ConvertItem(DataObjectV515s.Device.Address.CAbbr source, ref DataObjectV727.Device.Address.CAbbr dest)
		{
			// A null dest gets a new entry; a non-null dest is updated in place, and the caller's
			// variable sees either one through ref.
			if (dest == null)
			{
				dest = new DataObjectV727.Device.Address.CAbbr();
			}
			// result aliases dest, so every assignment below changes the object that is returned.
			DataObjectV727.Device.Address.CAbbr result = dest;


			result.AbbrNo = source.AbbrNo;
			result.Name = source.Name;
			result.SearchKey = source.SearchKey;
			result.IsWellUse = source.IsWellUse;
			result.EnableCommunicationSetting = source.EnableCommunicationSetting;

			// 利用制限
			result.ReferLicence = new CReferLicence();
			// Only ReferPossibleLevel comes from the source; UseReferLicence is always "Level" and
			// ReferGroupNo always "0". The ReferLicence object is also replaced rather than
			// reused.
			result.ReferLicence.UseReferLicence = "Level";
			result.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			result.ReferLicence.ReferGroupNo = "0";

			// Send機能
			CSendConfiguration sendConfig = result.SendConfiguration;
			// Unlike ReferLicence, the nested send and fax objects are never created here, so they
			// must already exist on dest, whether from a new CAbbr or from an existing list entry.
			sendConfig.SendGroup = source.SendConfiguration.SendGroup;

			// 通知設定
			CNotificationMode notifyMode = sendConfig.NotificationMode;
			notifyMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
			notifyMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

			// メール基本情報設定
			CEmailInfo mailInfo = sendConfig.EmailInfo;
			mailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
			mailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

			// サービスモード
			sendConfig.TargetAddressType = source.SendConfiguration.TargetAddressType;

			// Send情報
			CAddressInfo addressInfo = sendConfig.AddressInfo;
			addressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
			addressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

			// FTP/SCAN/SCAN設定/注釈
			CFtpServerMode ftpServerMode = addressInfo.FtpServerMode;
			ftpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
			ftpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
			ftpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
			ftpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
			ftpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
			ftpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
			ftpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
			ftpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

			CSmbMode smbMode = addressInfo.SmbMode;
			smbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
			smbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
			smbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
			smbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

			CBoxMode boxmode = addressInfo.BoxMode;
			boxmode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
			boxmode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

			// Fax送信先
			addressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

			// iFax送信先
			addressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

			// Sip fax送信先
			addressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

			// IP アドレスFax送信先
			CIPAddressFaxMode Ipmode = addressInfo.IPAddressFaxMode;
			Ipmode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
			Ipmode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

			// WebDAV
			CWebDavMode Webmode = addressInfo.WebDavMode;
			Webmode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
			Webmode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
			Webmode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
			Webmode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
			Webmode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
			Webmode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
			Webmode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;


			// 参照番号配列
			addressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
			addressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

			// SMIME情報
			addressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
			addressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
			addressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
			addressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
			addressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

			// Fax機能
			CFaxConfiguration faxSetting = result.FaxConfiguration;

			// ネットワークFax
			faxSetting.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

			// Fax送信能力
			CFaxCommonMode faxMode = faxSetting.FaxCommonMode;
			faxMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

			// 回線選択
			CCommLine commLine = faxMode.CommLine;
			commLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
			commLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

			//海外送信
			faxMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
			faxMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
			faxMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

			// 海外送信とECMOFF　V34ModemOFFは排他処理となっているため
			// V34ModemをOFFにしない。
			if (faxMode.IsV34ModemOFF && faxMode.IsEcmOFF)
			{
				// Example: a source with IsEcmOFF true and IsV34ModemOFF true gives a destination
				// with IsEcmOFF true and IsV34ModemOFF false. IsOverseas is copied as is and takes
				// no part in this check.
				faxMode.IsV34ModemOFF = false;
			}



			// 片面モード・両面モードの設定
			CInOutSide inOutSide = faxMode.InOutSide;
			inOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
			inOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;

			// 原稿枚数レポート設定
			faxMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;

			// 送信結果
			faxMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

			// Fax送信モード
			CFaxSendMode sendMode = faxSetting.FaxSendMode;
			sendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
			sendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
			sendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
			sendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
			sendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

			// タイマー送信
			CTimer timer = sendMode.Timer;
			timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
			CTimeAccessValue Ctime = timer.TimeAccessValue;
			Ctime.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
			Ctime.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
			sendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
			sendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;


			// Iファクス送信

			//送信能力
			CCapability capa = faxSetting.IfaxMode.Capability;
			capa.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

			// 解像度機能
			CResolutionCapability resolutionCapability = capa.ResolutionCapability;
			// The source stores these resolution flags as strings, so each one goes through
			// ChengeBoolean before becoming a bool.
			resolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
			resolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
			resolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
			resolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
			resolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

			// 用紙機能
			CPaperCapability paperCapability = capa.PaperCapability;
			paperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
			paperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
			paperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

			// 圧縮タイプ
			CCompression compression = capa.Compression;
			compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
			compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
			compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
			compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

			// Editフラグ変換
			result.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}

		private static bool ChengeBoolean(string strParam)
		{
			// An empty string means false. Any other value goes to Convert.ToBoolean, which gives
			// false for null, accepts "True" or "False" in any case, and throws FormatException
			// for anything else.
			if (strParam == "")
			{
				return false;
			}
			return System.Convert.ToBoolean(strParam);
		}

		/// <summary>
		/// アドレス帳リストを変換する処理
		/// </summary>
		/// <param name="sourceList">CDeviceから取り出したアドレス帳リスト</param>
		/// <returns>変換済みアドレス帳リスト（ユーザー情報含む）</returns>
		public static DataObjectV727.Device.Address.CAbbrCollection Convert(DataObjectV515s.Device.Address.CAbbrCollection sourceList)
		{
			// Unlike CreateCollection, every source entry is converted, including those without a
			// send mode.
			DataObjectV727.Device.Address.CAbbrCollection list = new DataObjectV727.Device.Address.CAbbrCollection();

			foreach (DataObjectV515s.Device.Address.CAbbr item in sourceList)
			{
				list.Add(Convert(item));
			}

			return list;
		}
		/// <summary>
		/// アドレス帳を変換する処理
		/// </summary>
		/// <param name="source">変換するアドレス帳（ユーザー情報含む）</param>
		/// <returns>変換したアドレス帳（ユーザー情報を含む）</returns>
		public static DataObjectV727.Device.Address.CAbbr Convert(DataObjectV515s.Device.Address.CAbbr source)
		{
			DataObjectV727.Device.Address.CAbbr dest = new DataObjectV727.Device.Address.CAbbr();

			// 初期値を設定する
			dest.SetDefault(true);

			// 内部フィールドを参照して毎行転記するのはあほらしいので、ReflectionでField-Field間を転記
			object callbackParam = (object)dest;
			// dest is a reference type, so changes Transfer makes to the object held in
			// callbackParam show up through dest.
			CTransferByReflection.Transfer(
				source,
				ref callbackParam,
				CTransferByReflection.CopyMethod.PropToField
			);

			// エディットフラグ
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}
	}
}
