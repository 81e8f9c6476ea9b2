/*
 * Converts V79 address-book entries into V65 entries in two ways. ConvertItem maps fields one by
 * one. CreateCollection uses it to build a new list, and MoveCollection uses it to overwrite
 * existing destination entries in place. Both of those skip entries whose send mode is Ifax,
 * SipFax or NotRegistered, as judged by IsEnableSendMode. The Convert overloads do not filter:
 * they start each destination from its defaults and copy matching members through
 * CTransferByReflection. Every path sets the destination EditFlag last through
 * CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address;
using CCommon = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV65.Common.CCommon;
using DestEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine;
using DestParameter = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter;
using SourceAbbr = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr;
using DestAbbr = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr;
using SourceAbbrCollection = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection;
using DestAbbrCollection = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection;
using SourceParameter = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV65.Address
{
	/// <summary>
	/// アドレス帳APP
	/// アドレス帳項目クラス
	/// </summary>
	public class CAbbr
	{
		/// <summary>
		/// アドレス帳データの生成
		/// </summary>
		/// <param name="sourceList">登録元リスト</param>
		/// <returns>登録先リスト</returns>
		public static DestAbbrCollection CreateCollection(SourceAbbrCollection sourceList)
		{
			// The result is always a new list. Skipped entries leave no gaps, so 5 source entries
			// of which 2 are SipFax give a 3-entry list.
			DestAbbrCollection destList = new DestAbbrCollection();

			foreach (SourceAbbr source in sourceList)
			{
				// Passing null makes ConvertItem allocate a fresh DestAbbr on each pass, so no
				// added entry is shared with another.
				DestAbbr dest = null;
				//送信種別未サポートなものは変換しない
				if (!IsEnableSendMode(source))
				{
					continue;
				}
				// ConvertItem returns the same object it stored in dest, so that object is what
				// the list receives.
				destList.Add(ConvertItem(source, ref dest));
			}

			return destList;
		}


		/// <summary>
		/// アドレス帳データの移行
		/// </summary>
		/// <param name="sourceList">移行元リスト</param>
		/// <param name="destList">移行先リスト</param>
		/// <param name="intStartIndex">追加した最初の移行先のインデックス</param>
		/// <returns>移行件数</returns>
		public static int MoveCollection(SourceAbbrCollection sourceList, ref DestAbbrCollection destList, int intStartIndex)
		{
			// Collects the destination indices, from intStartIndex on, whose EditFlag is Appended
			// or Registered. These are the only slots that may be overwritten. The array starts as
			// null and grows by one element per hit.
			int[] intNoEditIndexArray = null;
			// Counts the collected slots, which is also the next free position in
			// intNoEditIndexArray.
			int intMoveDstIndex = 0;
			// Counts the source entries actually written. It is also the return value.
			int intCurrentNo = 0;

			// Holds the same reference as destList, and the ref parameter is never reassigned. All
			// writes therefore land in the entries of the caller's list rather than in a new list.
			DestAbbrCollection dstList = destList;
			// Writing happens only when intStartIndex is at or below the last index. With an
			// empty list, nothing is written and 0 is returned.
			if (intStartIndex <= dstList.Count - 1)
			{
				//移行先DataのEditFlag判定 -> 編集不可Indexを取得
				for (int intDstloop = intStartIndex; intDstloop <= dstList.Count - 1; intDstloop++)
				{
					// Only Appended and Registered qualify, and every other flag value is passed
					// over. Example: flags Registered, Modified, Appended at indices 2, 3 and 4
					// with intStartIndex 2 give the array {2, 4} and a count of 2.
					switch (dstList[intDstloop].EditFlag)
					{
						case DestEnumDefine.EEditFlag.Appended:
						case DestEnumDefine.EEditFlag.Registered:
							// Array.Resize allocates an array when the reference is null, so the
							// first hit creates a one-element array.
							Array.Resize(ref intNoEditIndexArray, intMoveDstIndex + 1);
							intNoEditIndexArray[intMoveDstIndex] = intDstloop;
							intMoveDstIndex++;
							break;
					}
				}

				//編集不可Indexがあれればデータ移行
				if (0 < intMoveDstIndex)
				{
					// Source entries fill the collected slots one by one in order. Once every
					// collected slot is used, the remaining source entries are not written.
					foreach (SourceAbbr srcData in sourceList)
					{
						//移行元
						switch (srcData.EditFlag)
						{
							//未更新、更新、削除を対象
							case CEnumDefine.EEditFlag.Registered:
							// Source entries with any flag other than Registered, Modified or
							// Deleted are skipped and use no destination slot.
							case CEnumDefine.EEditFlag.Modified:
							case CEnumDefine.EEditFlag.Deleted:
								//送信種別未サポートなアドレス帳は移行しない
								if (!IsEnableSendMode(srcData))
								{
									// This break leaves only the switch, so the loop goes on to
									// the next source entry without using a slot.
									break;
								}
								//移行先データ編集不可データ以外に上書きしないための考慮
								if (intCurrentNo >= intMoveDstIndex) break;
								// dstData is non-null, so ConvertItem overwrites this existing
								// list entry in place instead of replacing it. The destination's
								// own EditFlag is then replaced by the mapped source flag.
								DestAbbr dstData = dstList[intNoEditIndexArray[intCurrentNo]];
								ConvertItem(srcData, ref dstData);
								// The slot is used up only after a successful write. Skipped
								// source entries therefore never leave a slot unused while later
								// entries could fill it.
								intCurrentNo++;
								break;
						}
					}
				}
			}

			// Example: slots {2, 4} with source entries Registered A, Modified SipFax B, Deleted C
			// and Modified D. A is written to 2, B is skipped, C is written to 4, and D finds no
			// slot left, so the method returns 2. It returns 0 when intStartIndex is past the end
			// or no slot qualifies.
			return intCurrentNo;
		}

		/// <summary>
		/// 送信種別対応有無判定
		/// </summary>
		/// <param name="source">判定対象</param>
		/// <returns></returns>
		private static bool IsEnableSendMode(SourceAbbr source)
		{
			//送信種別判定
			CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();
			// Any send mode other than these three counts as supported, including any value added
			// to the enum later.
			if ((sendMode == CEnumDefine.SendModeType.Ifax)
				|| (sendMode == CEnumDefine.SendModeType.SipFax) || (sendMode == CEnumDefine.SendModeType.NotRegistered))
			//未対応アドレス帳
			{ return false; }

			// Supported entries are the only ones CreateCollection and MoveCollection convert.
			return true;
		}

		/// <summary>
		/// アドレス帳登録処理
		/// </summary>
		/// <param name="source">登録対象元</param>
		/// <param name="dest">登録対象先</param>
		/// <returns>アドレスデータ</returns>
		public static DestAbbr ConvertItem(SourceAbbr source, ref DestAbbr dest)
		{
			//アドレス帳データの有無確認
			if (dest == null)
			{
				// With a non-null dest the caller's object is reused and overwritten. The ref
				// parameter then hands back the same object.
				dest = new DestAbbr();
			}

			#region アドレス帳項目設定
			//アドレス帳項目
			dest.AbbrNo = source.AbbrNo;												//アドレス帳番号
			dest.Name = source.Name;													//アドレス名
			dest.SearchKey = source.SearchKey;											//検索文字列
			dest.IsWellUse = source.IsWellUse;											//頻度の高い宛先フラグ
			dest.EnableCommunicationSetting = source.EnableCommunicationSetting;        //通信設定
			// ReferLicence is replaced on every call. Its change method is fixed to "Level" and
			// its group number to "0", and only the permitted level comes from the source.
			dest.ReferLicence = new DestParameter.CReferLicence();
			dest.ReferLicence.UseReferLicence = "Level";                                // 参照権利変更方法
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;// 参照権利
			dest.ReferLicence.ReferGroupNo = "0";                                       // 参照権利グループ番号				

			//送信設定群
			DestParameter.CSendConfiguration dscSendConf = dest.SendConfiguration;
			// Unlike ReferLicence, SendConfiguration and all the nested parameter objects below
			// are read from dest rather than created. They must already be non-null in DestAbbr,
			// and so must the matching source objects, or the assignment throws
			// NullReferenceException.
			dscSendConf.SendGroup = source.SendConfiguration.SendGroup;							//送信グループ

			//通知情報
			DestParameter.CNotificationMode dscNotificationMode = dscSendConf.NotificationMode;
			dscNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;           //通知の有無
			dscNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;		//TO情報

			//メール内容情報
			DestParameter.CEmailInfo dscEmailInfo = dscSendConf.EmailInfo;
			dscEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;	//件名番号
			dscEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo; //本文番号

			dscSendConf.TargetAddressType = source.SendConfiguration.TargetAddressType;	//宛先種別

			//宛先情報（項目群）
			DestParameter.CAddressInfo dscAddressInfo = dscSendConf.AddressInfo;
			// The send mode itself is copied. The parameters for every mode are copied below
			// whichever mode is set, so settings for unused modes are carried over too.
			dscAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;			//送信種別
			dscAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;    //送信種別がemailの場合のTo情報

			//送信種別がFTPの場合の送信先パラメータ
			DestParameter.CFtpServerMode ftpServerMode = dscAddressInfo.FtpServerMode;
			ftpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;				//ユーザー名
			ftpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;		//パスワード
			ftpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;			//フォルダ
			ftpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;		//アドレス
			ftpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;			//ポート番号
			ftpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;		//プロキシ有無
			ftpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;	//匿名ログイン
			ftpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;		//パッシブ

			//送信種別がSMBの場合の送信先パラメータ
			DestParameter.CSmbMode smbMode = dscAddressInfo.SmbMode;
			smbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;			//ホスト名
			smbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;			//ユーザ名
			smbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;	//パスワード
			smbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;		//フォルダ

			//送信種別がBOXの場合の送信先パラメータ
			DestParameter.CBoxMode boxMode = dscAddressInfo.BoxMode;
			boxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;		//BOXNAME
			boxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;		//BOXID

			//送信種別がFaxの場合の送信先パラメータ
			dscAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

			//送信種別がIFAXの場合の送信先パラメータ
			dscAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

			//送信種別がSIPFAXの場合の送信先パラメータ
			dscAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

			//送信種別がIPADDRESSFAXの場合の送信先パラメータ
			DestParameter.CIPAddressFaxMode ipAddressFaxMode = dscAddressInfo.IPAddressFaxMode;
			ipAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;		//ホスト名
			ipAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;	//ポート番号


			//送信種別がWebDAVの場合の送信先パラメータ
			DestParameter.CWebDavMode webDavMode = dscAddressInfo.WebDavMode;
			webDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;			//アドレス
			webDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;				//フォルダ
			webDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;			//プロキシ有無
			webDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;				//SSLの有無
			webDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;			//パスワード
			webDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;				//ポート番号
			webDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;					//ユーザー情報


			// These are the address-book and group numbers held inside the address info, separate
			// from the entry's own AbbrNo set above.
			dscAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;			//アドレス帳番号
			dscAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;		//グループアドレス帳番号

			//S/MIME
			dscAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;            //登録アドレス
			dscAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;        //登録アドレス種別
			dscAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;              //証明書サイズ
			dscAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;              //証明書データ
			// SmimeData is assigned as a whole, while the S/MIME setting fields above are assigned
			// one by one into the existing destination object.
			dscAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;      //SmimeData

			//FAXコンフィグ
			DestParameter.CFaxConfiguration destFaxConfig = dest.FaxConfiguration;

			//FAXモードにおけるネットワークFAXの機能情報
			destFaxConfig.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

			//FAX共通set3
			DestParameter.CFaxCommonMode destFCM = destFaxConfig.FaxCommonMode;
			// The fax settings follow the same pattern, descending into existing destination
			// sub-objects and copying leaf values.
			destFCM.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
			DestParameter.CCommLine destAutoInfo = destFCM.CommLine;
			destAutoInfo.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
			destAutoInfo.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;

			destFCM.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
			destFCM.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
			destFCM.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

			DestParameter.CInOutSide destIOS = destFCM.InOutSide;
			destIOS.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
			destIOS.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
			destFCM.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
			destFCM.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;

			//for FAX設定
			DestParameter.CFaxSendMode destFSM = destFaxConfig.FaxSendMode;
			destFSM.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
			destFSM.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
			destFSM.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
			destFSM.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
			destFSM.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
			// Timer and TimeAccessValue are reached through destFSM, so the hour and minute land
			// in the existing nested timer object.
			DestParameter.CTimer destTimer = destFSM.Timer;
			destTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
			DestParameter.CTimeAccessValue destTAV = destTimer.TimeAccessValue;
			destTAV.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
			destTAV.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
			destFSM.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
			destFSM.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

			//for IFAX
			DestParameter.CCapability destCap = destFaxConfig.IfaxMode.Capability;	// For IFAX
			destCap.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

			DestParameter.CResolutionCapability destRes = destCap.ResolutionCapability;
			// The source resolution flags are strings. ChengeBoolean maps an empty string to false
			// and passes anything else to Convert.ToBoolean, which throws FormatException for text
			// other than a true or false spelling.
			destRes.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
			destRes.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
			destRes.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
			destRes.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
			destRes.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

			DestParameter.CPaperCapability destPC = destCap.PaperCapability;
			// The paper-width and compression flags are already boolean and are copied directly.
			destPC.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
			destPC.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
			destPC.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

			DestParameter.CCompression destComp = destCap.Compression;
			destComp.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
			destComp.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
			destComp.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
			destComp.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

			// EditFlag is mapped rather than copied, so the destination gets the V65 equivalent of
			// the source status.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);		//ステータス
			#endregion

			// The returned object is the same one the ref parameter holds.
			return dest;
		}
		/// <summary>ChengeBoolean</summary>
		/// <remarks>文字列をbool値に変換する</remarks>
		/// <param name="strParam"> 文字列</param>
		/// <returns>bool値</returns>
		private static bool ChengeBoolean(string strParam)
		{
			//戻り値
			if ("" == strParam)
				return false;


			// 既存の処理(おかしいけど、動いてしまっているもの)に揃えておく。
			return System.Convert.ToBoolean(strParam);
		}


		/// <summary>
		/// 作成処理
		/// コレクション
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		public static DestAbbrCollection Convert(SourceAbbrCollection sourceList)
		{
			// Unlike CreateCollection, this overload does not check the send mode. Every source
			// entry, Ifax and SipFax included, yields one destination entry.
			DestAbbrCollection destList = new DestAbbrCollection();
	 
			foreach (SourceAbbr source in sourceList)
			{
				destList.Add(Convert(source));
			}

			return destList;
		}

		/// <summary>
		/// 作成処理項目
		/// </summary>
		/// <param name="source">変更前</param>
		/// <returns>変更後</returns>
		public static DestAbbr Convert(SourceAbbr source)
		{
			// Each entry starts from a fresh object whose defaults are set before the transfer.
			// Members the transfer does not reach keep those defaults.
			DestAbbr dest = new DestAbbr();
			
			dest.SetDefault(true);

			// 移行する項目については、移行元と移行先のプロパティ名/フィールド名が同一=>
			// リフレクションを利用して、値を移行する。
			// move from 'source'(V79) to 'dest'(V65) 
			object dest1 = dest;
			// Transfer gets dest1 by ref, but the method returns dest. The transferred values show
			// up in the result only to the extent they are written into the object both variables
			// refer to.
			CTransferByReflection.Transfer(source, ref dest1, CTransferByReflection.CopyMethod.FieldToProp);

			// 移行した dest1 が V65 System.Object にキャストし、
			// 元の dest <= dest1 として、値を渡す。
			// dest1 は、Typeが変化していているが、
			// object 同士なので、キャストせずにとりまわせる。
			// EditFlag は、移行先での表現として、妥当な値を利用する。
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			// The EditFlag set just before this line overrides whatever the reflection copy put
			// there.
			return dest;
		}
	}
}
