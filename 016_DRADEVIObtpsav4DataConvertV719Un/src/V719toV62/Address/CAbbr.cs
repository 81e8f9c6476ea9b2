// Written from the V79toV62 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV62;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV62.Address
{
	/// <summary>
	/// Converts V719 address-book entries into V62 entries, either as a fresh collection or by
	/// overwriting existing V62 entries in place.
	/// </summary>
	public class CAbbr
	{
		#region メソッド
		#region CreateCollectionメソッド

		/// <summary>
		/// 機器情報アドレスデータから機器情報アドレスデータを作成します．
		/// 但し，利用登録サーバは変換対象外となります．
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		public static CAbbrCollection CreateCollection(
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
		{
			// Builds a new V62 collection from the V719 entries that pass IsEnableSendMode, and
			// ConvertItem converts each one field by field. Entries whose send mode is
			// NotRegistered are dropped, so the result can be shorter than the source.
			CAbbrCollection dest = new CAbbrCollection();

			foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source in sourceList)
			{
				// The null holder is declared inside the loop so that ConvertItem creates a new
				// V62 object for each entry. If one holder were reused across iterations,
				// ConvertItem would find it non-null, and every later entry would overwrite and
				// re-add the same object.
				DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr _dummy = null;

				//利用登録サーバでなければ...
				if (IsEnableSendMode(source))
				{
					// ...Convert してAdd
					dest.Add(ConvertItem(source, ref _dummy));
				}
			}

			// An empty or fully filtered source gives an empty collection, not null.
			return dest;
		}

		#endregion

		#region MoveCollectionメソッド

		/// <summary>
		/// コレクションを移送します
		/// </summary>
		/// <param name="sourceList">変更前のコレクション</param>
		/// <param name="destList">変更後のコレクション</param>
		/// <param name="intStartIndex">おそらく，利用登録サーバ数</param>
		/// <returns></returns>
		public static int MoveCollection(
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList,
			ref DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection destList,
			int intStartIndex)
		{
			// Holds the destination indices that may be overwritten and grows by one element per
			// match. It stays null when no slot is found, which is why it is read only after
			// iTotalCount is checked.
			int[] iIndex = null;
			// Number of slots found, which is the used length of iIndex.
			int iTotalCount = 0;
			// Counts the slots filled so far and is also the return value, so the caller learns
			// how many destination entries were rewritten.
			int iNowKou = 0;

			// AcddrList refers to the same collection object as destList, so the in-place writes
			// below change the caller's entries.
			CAbbrCollection AcddrList = destList;

			// When intStartIndex is past the last index, nothing is moved and 0 is returned.
			// For example, with 5 entries and a start of 4 only the final entry is considered.
			if (intStartIndex <= (AcddrList.Count - 1))
			{
				//対象リストのEditFlag==＝AddedもしくはModifyのindexを取得
				//取得できた配列の長さが移送対象件数(destList = 利用登録サーバ数から+1しています)
				for (int intIdx = intStartIndex; intIdx <= AcddrList.Count - 1; intIdx += 1)
				{
					// Only destination entries flagged Appended or Modified become slots. For
					// example, with flags Registered, Appended, Modified, Registered and a start
					// of 0, iIndex becomes {1, 2} and iTotalCount becomes 2.
					if (AcddrList[intIdx].EditFlag == CEnumDefine.EEditFlag.Appended || AcddrList[intIdx].EditFlag == CEnumDefine.EEditFlag.Modified)
					{
						Array.Resize<int>(ref iIndex, iTotalCount + 1);
						iIndex[iTotalCount] = intIdx;

						iTotalCount++;
					}
				}

				// With no slot, nothing is written and 0 is returned, even if the source has
				// qualifying entries.
				if (iTotalCount > 0)
				{
					// Sources are matched to slots by position: the first qualifying source goes
					// to the first collected index, the second to the second, and so on.
					foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source in sourceList)
					{
						// Leaves the loop once every collected slot has been used.
						if (iNowKou >= iTotalCount) break;
						//Noneの時はそのまま

						if (source.EditFlag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered ||
							source.EditFlag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Added ||
							source.EditFlag == DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified)
						{
							// Entries with a NotRegistered send mode are skipped and use no slot,
							// which is the same filter CreateCollection applies.
							if (IsEnableSendMode(source))
							{

								// Qualifying source entries beyond the Added/Modify slots are not
								// written.
								DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr dest = AcddrList[iIndex[iNowKou]];
								// Because dest is a non-null entry of the destination list,
								// ConvertItem overwrites that existing object in place rather than
								// creating a new one.
								ConvertItem(source, ref dest);
								// Advanced only after a write, so the final value equals the
								// number of entries converted.
								iNowKou++;
							}
						}
					}
				}
			}

			//  戻り値⇒移送対象の件数
			return iNowKou;
		}

		#endregion

		#region IsEnableSendModeメソッド

		/// <summary>
		/// サーバ情報かそれ以外か判定する
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source)
		{

			// Only the NotRegistered send mode excludes an entry; every other value returned by
			// WhatIsMySendMode counts as sendable.
			switch (source.WhatIsMySendMode())
			{
				//利用登録サーバであれば...
				case DataObjectV719.Device.Common.CEnumDefine.SendModeType.NotRegistered:
					return false;
				default:
					return true;
			}
		}

		#endregion
		#region ConvertItemメソッド

		/// <summary>
		/// 機器情報アドレスデータを変換します．
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr ConvertItem(
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source,
			ref DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr dest)
		{
			// With a null dest, a new V62 entry is created and handed back through the ref
			// parameter. With a non-null dest, that same object is filled, so callers can either
			// use the return value or rely on the in-place update.
			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr();
			}
			DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr dest2 = dest;

			//Abbrプロパティ
			dest2.AbbrNo = source.AbbrNo;	//20200811

			dest2.Name = source.Name;
			dest2.SearchKey = source.SearchKey;
			dest2.IsWellUse = source.IsWellUse;	// 20200811
			dest2.EnableCommunicationSetting = source.EnableCommunicationSetting;

			//ReferLicenceプロパティ
			dest2.ReferLicence = new CReferLicence();
			// ReferLicence is always replaced by a new object fixed to level-based reference with
			// group "0". Only ReferPossibleLevel comes from the source, so any group number the
			// source holds is not carried over.
			dest2.ReferLicence.UseReferLicence = "Level";
			dest2.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			dest2.ReferLicence.ReferGroupNo = "0";

			//SendConfigurationプロパティ
			CSendConfiguration d2SendConf = dest2.SendConfiguration;
			d2SendConf.SendGroup = source.SendConfiguration.SendGroup;

			//SendConfiguration.NotificationMode
			CNotificationMode d2SCNotificationMode = d2SendConf.NotificationMode;
			d2SCNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
			d2SCNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;

			//SendConfiguration.EmailInfo
			CEmailInfo d2SCEmailInfo = d2SendConf.EmailInfo;
			d2SCEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
			d2SCEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

			// 20081211 プロパティ追加対応
			d2SendConf.TargetAddressType = source.SendConfiguration.TargetAddressType;

			#region SendConfiguration.AddressInfo
			//SendConfiguration.AddressInfo
			CAddressInfo dDestAddressInfo = d2SendConf.AddressInfo;
			// Every transport block in AddressInfo (email, FTP, SMB, box, fax, I-Fax, SIP fax, IP
			// address fax, WebDAV and S/MIME) is copied whatever SendMode is, so modes that are
			// not in use still receive the source's values.
			dDestAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

			//SendConfiguration.AddressInfo.EmailMode
			dDestAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

			//SendConfiguration.AddressInfo.FtpServerMode
			CFtpServerMode d2AIFtp = dDestAddressInfo.FtpServerMode;
			d2AIFtp.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
			d2AIFtp.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
			d2AIFtp.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
			d2AIFtp.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
			d2AIFtp.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
			d2AIFtp.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
			d2AIFtp.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
			d2AIFtp.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;

			//SendConfiguration.AddressInfo.SmbMode
			CSmbMode d2AISmb = dDestAddressInfo.SmbMode;
			d2AISmb.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
			d2AISmb.User = source.SendConfiguration.AddressInfo.SmbMode.User;
			d2AISmb.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
			d2AISmb.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;

			//SendConfiguration.AddressInfo.BoxMode
			CBoxMode d2AIBox = dDestAddressInfo.BoxMode;
			d2AIBox.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
			d2AIBox.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;

			//SendConfiguration.AddressInfo.FaxMode
			dDestAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

			//SendConfiguration.AddressInfo.IfaxMode
			dDestAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

			//SendConfiguration.AddressInfo.SipFaxMode
			dDestAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

			// 20081211 プロパティ追加対応
			//SendConfiguration.AddressInfo.IPAddressFaxMode
			CIPAddressFaxMode d2AIIpFax = dDestAddressInfo.IPAddressFaxMode;
			d2AIIpFax.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
			d2AIIpFax.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

			//SendConfiguration.AddressInfo.WebDavMode
			CWebDavMode d2AIWebDav = dDestAddressInfo.WebDavMode;
			d2AIWebDav.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
			d2AIWebDav.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
			d2AIWebDav.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
			d2AIWebDav.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
			d2AIWebDav.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
			d2AIWebDav.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
			d2AIWebDav.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

			// 20081211 プロパティ追加対応
			//SendConfiguration.AddressInfo.AbbrNo
			dDestAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;

			//SendConfiguration.AddressInfo.GroupAbbrNo
			dDestAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

			//SendConfiguration.AddressInfo.SmimeSetting
			dDestAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
			dDestAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
			dDestAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
			dDestAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

			//SendConfiguration.AddressInfo.SmimeData
			dDestAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

			#endregion SendConfiguration.AddressInfo

			#region FaxConfiguration
			// ここから FAX
			// FaxConfiguration
			CFaxConfiguration d2FaxConfig = dest2.FaxConfiguration;

			// ネットワークファクスモード
			d2FaxConfig.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

			// FAXコミュン モード
			CFaxCommonMode d2FaxCommonMode = d2FaxConfig.FaxCommonMode;
			// Fax settings are copied member by member into the FaxConfiguration sub-objects that
			// dest2 already holds, in the same way as the send settings above.
			d2FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
			CCommLine d2FaxCommCommLine = d2FaxCommonMode.CommLine;
			d2FaxCommCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
			d2FaxCommCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
			d2FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
			d2FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
			// 20081211 プロパティ追加
			d2FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
			CInOutSide d2FaxCommonMode_IosSide = d2FaxCommonMode.InOutSide;
			d2FaxCommonMode_IosSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
			d2FaxCommonMode_IosSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
			d2FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
			d2FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

			// FAXプログラム 送信モード
			CFaxSendMode d2FaxSendMode = d2FaxConfig.FaxSendMode;
			d2FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
			d2FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
			d2FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
			d2FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
			d2FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
			CTimer d2FaxSendModeTimer = d2FaxSendMode.Timer;
			d2FaxSendModeTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
			CTimeAccessValue d2FSTimeAccValue = d2FaxSendModeTimer.TimeAccessValue;
			d2FSTimeAccValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
			d2FSTimeAccValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
			d2FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
			d2FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

			// 原稿 I-Fax送信モード（TxMode）
			CCapability d2IFaxSendModeCap = d2FaxConfig.IfaxMode.Capability;
			// The I-Fax capability takes its resolution flags through ChengeBoolean, while its
			// paper width and compression flags are already booleans and are assigned directly.
			d2IFaxSendModeCap.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
			CResolutionCapability d2IFMResolutionCap = d2IFaxSendModeCap.ResolutionCapability;
			// The V719 resolution flags are strings; ChengeBoolean maps "" to false before the
			// conversion.
			d2IFMResolutionCap.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
			d2IFMResolutionCap.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
			d2IFMResolutionCap.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
			d2IFMResolutionCap.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
			d2IFMResolutionCap.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

			CPaperCapability d2IFMPaperCapacity = d2IFaxSendModeCap.PaperCapability;
			d2IFMPaperCapacity.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
			d2IFMPaperCapacity.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
			d2IFMPaperCapacity.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

			CCompression d2IFMCompression = d2IFaxSendModeCap.Compression;
			d2IFMCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
			d2IFMCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
			d2IFMCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
			d2IFMCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
			#endregion FaxConfiguration

			// EditFlag
			dest2.EditFlag = UnityToUnity.V719toV62.Common.CCommon.GetEditFlag(source.EditFlag);
			// Returns the same object as dest2; for a non-null argument, that is the caller's own
			// entry.
			return dest;
		}
		/// <summary>
		/// Turns a V719 text flag into a bool. An empty string gives false, and any other value
		/// goes to Convert.ToBoolean, which accepts "True" or "false" in any letter case, returns
		/// false for null and throws FormatException for other text such as "1".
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
		#endregion
		#region  Convert メソッド
		/// <summary>
		/// 機器情報アドレスデータの変換を行います
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbrCollection
			Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbrCollection sourceList)
		{
			// Unlike CreateCollection, this converts every entry, including those with a
			// NotRegistered send mode, through the reflection copy in the single-item overload, so
			// order and count match the source.
			CAbbrCollection dest = new CAbbrCollection();

			foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source in sourceList)
			{
				dest.Add(Convert(source));
			}

			return dest;
		}

		/// <summary>
		/// 機器情報アドレスデータの変換を行います
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CAbbr source)
		{
			DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CAbbr();

			//SetDefaultしないと，詰められるプロパティが少なすぎて死に至ります...
			dest.SetDefault(true);

			//プロパティをなんか回して自動でコピーする
			object tmpDest = dest;
			CTransferByReflection.Transfer(source, ref tmpDest, CTransferByReflection.CopyMethod.FieldToProp);

			// The edit flag is set explicitly after the reflection copy so it always goes through
			// the V719-to-V62 flag mapping.
			dest.EditFlag = UnityToUnity.V719toV62.Common.CCommon.GetEditFlag(source.EditFlag);

			// The entry starts from SetDefault(true) values, so any V62 property the reflection
			// copy does not reach keeps its default.
			return dest;
		}

		#endregion

		#endregion
	}
}
