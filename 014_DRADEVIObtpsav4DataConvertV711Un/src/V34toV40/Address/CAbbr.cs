/*
 * Converts address-book entries from the Raster (V34) object model to the Libjocket (V40) one.
 * CreateCollection builds a new list and drops entries whose send mode is BoxBody. MoveCollection
 * writes source entries into an existing destination list, overwriting only slots flagged Deleted
 * or NotRegistered. Both of them go through ConvertItem, which copies fields explicitly and can
 * fill an object that already exists. The Convert overloads instead copy by reflection after
 * SetDefault, with no filtering. Every path ends by mapping the edit flag through
 * Common.CCommon.GetEditFlag.
 */
using Raster = DRADEVIO.bt.psa.v4.DataObjectV34;
using Libjocket = DRADEVIO.bt.psa.v4.DataObjectV40;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V34toV40.Address
{
	/// <summary>
	/// アドレス帳情報を変換するクラスです。
	/// </summary>
	public class CAbbr
	{
		/// <summary>
		/// アドレス帳情報コレクションを作成し返します。<br></br>
		/// </summary>
		/// <param name="sourceList">ラスタのアドレス帳情報コレクション</param>
		public static Libjocket.Device.Address.CAbbrCollection CreateCollection(
			Raster.Device.Address.CAbbrCollection sourceList )
		{
			// Source order is kept. An empty source gives an empty list, and a null source throws
			// when the foreach starts.
			Libjocket.Device.Address.CAbbrCollection list = new Libjocket.Device.Address.CAbbrCollection();
			foreach ( Raster.Device.Address.CAbbr source in sourceList )
			{
				// dest is reset to null on each pass, so ConvertItem allocates a fresh object for
				// every entry instead of overwriting the previous one already added to the list.
				Libjocket.Device.Address.CAbbr dest = null;
				// Only entries whose send mode is BoxBody are left out here.
				if ( IsEnableSendMode( source ) )
				{
					list.Add( ConvertItem( source, ref dest ) );
				}
			}
			return list;
		}

        /// <summary>
        /// アドレス帳情報コレクションをコピーします。<br></br>
		/// </summary>
		/// <param name="sourceList">ラスタのアドレス帳情報コレクション</param>
		/// <param name="destList">アドレス帳情報コレクション</param>
		/// <param name="intStartIndex">コピーを開始する位置</param>
		/// <returns>コピー後の要素数</returns>
		public static int MoveCollection(
			Raster.Device.Address.CAbbrCollection sourceList, ref Libjocket.Device.Address.CAbbrCollection destList, int intStartIndex )
		{
			// DelList collects the destination indices that may be overwritten, and i is its
			// current length.
			int[] DelList = null;
			int i = 0; // DelList専用カウンタ
			int j = 0; // sourceList専用カウンタ

			// collDest refers to the same list as destList, so the entries changed below are the
			// caller's own objects.
			Libjocket.Device.Address.CAbbrCollection collDest = destList;
			// The loop body runs only when at least one slot exists from intStartIndex onward.
			// When intStartIndex is beyond the last index, nothing is copied and 0 is returned.
			if ( intStartIndex <= collDest.Count - 1 ) // IntStartIndexからDestListの末尾までループ
			{
				// For example, with Count 5, intStartIndex 2 and flags Registered, Deleted,
				// NotRegistered at indices 2 to 4, DelList ends as {3, 4}.
				for ( int k = intStartIndex; k <= collDest.Count - 1; k++ )
				{
					Libjocket.Device.Common.CEnumDefine.EEditFlag flag = collDest[ k ].EditFlag;
					// 削除削除とリリース状態レコードはスキップ
					if ( flag == Libjocket.Device.Common.CEnumDefine.EEditFlag.Deleted ||
						flag == Libjocket.Device.Common.CEnumDefine.EEditFlag.NotRegistered )
					{
						// The array grows by one per hit: a new array of length i+1 is made, and
						// the old i values are copied in. Math.Min limits the copy to the old
						// length.
						int[] arrayTemp = DelList;
						DelList = new int[ i + 1 ]; // 要素追加
						if ( arrayTemp != null )//初期化直後の場合にNullReferenceException になるのを回避させます。
						{
							System.Array.Copy( arrayTemp, DelList, System.Math.Min( i + 1, arrayTemp.Length ) );
						}
						DelList[ i ] = k;
						i = i + 1;
					}
				}

				// If no slot is free, the source is not read at all and 0 is returned.
				if ( i > 0 )
				{ // DestListにある北査品以外をすべてSourceListに上書きする
					foreach ( Raster.Device.Address.CAbbr sa in sourceList )
					{
						// 予約済み・削除以外をすべてコピーしていると予約済み欄に未予約アドレスがコピーされてしまう
						Raster.Device.Common.CEnumDefine.EEditFlag flag = sa.EditFlag;
						// Source entries that are Deleted or NotRegistered are never copied, even
						// when free slots remain.
						if ( flag == Raster.Device.Common.CEnumDefine.EEditFlag.Appended ||
							flag == Raster.Device.Common.CEnumDefine.EEditFlag.Modified ||
							flag == Raster.Device.Common.CEnumDefine.EEditFlag.Registered )
						{
							// An entry must pass both the edit-flag test and the send-mode test
							// before it uses up a slot.
							if ( IsEnableSendMode( sa ) && j < DelList.Length )
							{
								// Source entries are written into the free slots in order, and
								// ConvertItem overwrites the existing object in place. Once
								// every free slot is used, remaining source entries are
								// skipped.
								Libjocket.Device.Address.CAbbr da = collDest[ DelList[ j ] ];
								ConvertItem( sa, ref da );
								// j is both the next slot to use and the count of entries written.
								// With DelList {3, 4} and three eligible sources, the first two go
								// to indices 3 and 4 and the third is dropped.
								j = j + 1;
							}
						}
					}
				}
			}

			// The value is the number of slots overwritten, from 0 up to DelList.Length. It is not
			// the destination list's total count.
			return ( j ); // コピー後の要素数
		}

		/// <summary>
		/// 保存対象のSendModeか判定を行います。
		/// </summary>
		/// <param name="source">ラスタのアドレス帳情報</param>
		/// <returns>true/false</returns>
		private static bool IsEnableSendMode( Raster.Device.Address.CAbbr source )
		{

			// The mode comes from the source entry itself, not from a stored field read here.
			Raster.Device.Common.CEnumDefine.SendModeType sendMode = source.WhatIsMySendMode();

			//保存対象のSendModeか判定を行います。
			switch ( sendMode )
			{
				case Raster.Device.Common.CEnumDefine.SendModeType.Smb:
				case Raster.Device.Common.CEnumDefine.SendModeType.Ifax:
				case Raster.Device.Common.CEnumDefine.SendModeType.Email:
				case Raster.Device.Common.CEnumDefine.SendModeType.Ftp:
				case Raster.Device.Common.CEnumDefine.SendModeType.Box:
				case Raster.Device.Common.CEnumDefine.SendModeType.Fax:
				case Raster.Device.Common.CEnumDefine.SendModeType.IPAddressFax:
				case Raster.Device.Common.CEnumDefine.SendModeType.SipFax:
					return (true);
				// BoxBody is the only mode excluded. The listed modes and the default case all
				// return true, so any unlisted mode is kept.
				case Raster.Device.Common.CEnumDefine.SendModeType.BoxBody:
					return (false);
				default:
					return (true);
			}
		}
		/// <summary>
		/// アドレス帳情報を変換し返します。<br></br>
		/// 変換に伴って対象情報を作成している場合があります。
		/// </summary>
		/// <param name="source">変換元のアドレス帳情報</param>
		public static Libjocket.Device.Address.CAbbr ConvertItem(
			Raster.Device.Address.CAbbr source, ref Libjocket.Device.Address.CAbbr dest )
		{
			// With a non-null dest, the existing object is filled in place. MoveCollection depends
			// on this to update entries already in its list.
			if ( dest == null )
			{
				dest = new Libjocket.Device.Address.CAbbr();
			}

			// アドレス帳
			Libjocket.Device.Address.CAbbr newAbbr;
			// newAbbr is the same instance as dest, not a copy, so every assignment below lands in
			// dest.
			newAbbr = dest;
			newAbbr.AbbrNo = source.AbbrNo;
			newAbbr.Name = source.Name;
			newAbbr.SearchKey = source.SearchKey;
			newAbbr.IsWellUse = source.IsWellUse;			// No26 使用頻度優先度の反映
			newAbbr.EnableCommunicationSetting = source.EnableCommunicationSetting;			// 01-03 下位参照制限の反映
			// 参照制限情報
			newAbbr.ReferLicence = new Libjocket.Device.Address.Parameter.CReferLicence();
			{
				// ReferLicence is replaced by a new object each time. Only the level comes from
				// the source; the use type is fixed to "Level" and the group number to the string
				// "0".
				newAbbr.ReferLicence.UseReferLicence = @"Level";
				newAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel; // 参照制限レベル
				newAbbr.ReferLicence.ReferGroupNo = @"0";	// 参照制限グループ番号
			}
			// 送信情報
			Libjocket.Device.Address.Parameter.CSendConfiguration newSendConfiguration = newAbbr.SendConfiguration;
			// Unlike ReferLicence, SendConfiguration and its nested parts are not replaced. The
			// objects already on dest are updated through local references.
			newSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;
			// 送信通知モード設定
			Libjocket.Device.Address.Parameter.CNotificationMode newNotificationMode = newSendConfiguration.NotificationMode;
			newNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
			newNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
			// 送信通知モード設定（メール本文）
			Libjocket.Device.Address.Parameter.CEmailInfo newEmailInfo = newSendConfiguration.EmailInfo;
			newEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
			newEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
			// 送信先情報
			newSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;
			Libjocket.Device.Address.Parameter.CAddressInfo newAddressInfo = newSendConfiguration.AddressInfo;
			// Every mode-specific block below is copied whatever SendMode holds, so settings for
			// the unused modes carry over too.
			newAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
			// 送信先情報(Emailモード)
			newAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
			// 送信先情報(Ftpモード)
			Libjocket.Device.Address.Parameter.CFtpServerMode newFtpServerMode = newAddressInfo.FtpServerMode;
			newFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
			newFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
			newFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
			newFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
			newFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
			newFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
			newFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
			newFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
			// 送信先情報(Smbモード)
			Libjocket.Device.Address.Parameter.CSmbMode newSmbMode = newAddressInfo.SmbMode;
			newSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
			newSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
			newSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
			newSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
			// 送信先情報(ボックスモード)
			Libjocket.Device.Address.Parameter.CBoxMode newBoxMode = newAddressInfo.BoxMode;
			newBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
			newBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
			// 送信先情報(FAXモード)
			newAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;
			// 送信先情報(IFAXモード)
			newAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;
			// 送信先情報(SipFAXモード)
			newAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
			// 送信先情報(IPアドレスFAXモード)
			Libjocket.Device.Address.Parameter.CIPAddressFaxMode newIPAddressFaxMode = newAddressInfo.IPAddressFaxMode;
			newIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
			newIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
			// 送信先情報(短縮広域番号)
			newAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
			// 送信先情報(短縮グループ番号)
			newAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
			//送信先情報(S/MIME設定)
			newAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
			// The S/MIME certificate data and its size are copied separately. Nothing here checks
			// that the size matches the data.
			newAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
			newAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
			newAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

			// FAX設定
			Libjocket.Device.Address.Parameter.CFaxConfiguration newFaxConfiguration = newAbbr.FaxConfiguration;
			// 回線モード設定
			newFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;
			// FAX共通設定
			Libjocket.Device.Address.Parameter.CFaxCommonMode newFaxCommonMode = newFaxConfiguration.FaxCommonMode;
			{
				// 機能
				newFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;
				// 回線（自動選択・回線選択）
				Libjocket.Device.Address.Parameter.CCommLine newCommLine = newFaxCommonMode.CommLine;
				newCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
				newCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
				// 海外送信
				newFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
				// ECM OFF設定
				newFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
				// V.34 Modem OFF設定
				newFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
				// 送信側設定
				Libjocket.Device.Address.Parameter.CInOutSide newInOutSide = newFaxCommonMode.InOutSide;
				newInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
				newInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
				// 原稿送信側
				newFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
				// 送信先指定画面で原稿と送信先を照合する
				newFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
			}
			// FAX送信モード設定
			Libjocket.Device.Address.Parameter.CFaxSendMode newFaxSendMode = newFaxConfiguration.FaxSendMode;
			{
				// クイックメモリー送信
				newFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
				// パスワード送信
				newFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
				// ポーリング送信
				newFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
				// F-code
				newFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
				// ID送信
				newFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
				// 送信予約
				Libjocket.Device.Address.Parameter.CTimer newTimer = newFaxSendMode.Timer;
				{
					newTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
					// 送信予約タイマー(時分)
					Libjocket.Device.Address.Parameter.CTimeAccessValue newTimeAccessValue = newTimer.TimeAccessValue;
					newTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
					newTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
				}
				// TX SUB.
				newFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
				// TX PWD.
				newFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
			}
			// Ifax送信モード設定
			{
				// iFax機能
				Libjocket.Device.Address.Parameter.CCapability newCapability = newFaxConfiguration.IfaxMode.Capability;
				// 機能
				newCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
				// 解像度関連
				Libjocket.Device.Address.Parameter.CResolutionCapability newResolutionCapability = newCapability.ResolutionCapability;
				{
					// The source holds these resolution flags as strings. ChengeBoolean turns an
					// empty string into false and other text into a bool.
					newResolutionCapability.IsResol200_100 = ChengeBoolean( source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100 );
					newResolutionCapability.IsResol200_200 = ChengeBoolean( source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200 );
					newResolutionCapability.IsResol300_300 = ChengeBoolean( source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300 );
					newResolutionCapability.IsResol400_400 = ChengeBoolean( source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400 );
					newResolutionCapability.IsResol600_600 = ChengeBoolean( source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 );
				}
				// 用紙関連
				Libjocket.Device.Address.Parameter.CPaperCapability newPaperCapability = newCapability.PaperCapability;
				{
					// The paper and compression flags are already booleans, so they are copied
					// directly.
					newPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
					newPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
					newPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
				}
				// 圧縮関連
				Libjocket.Device.Address.Parameter.CCompression newCompression = newCapability.Compression;
				{
					newCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
					newCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
					newCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
					newCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
				}
			}
			// 編集フラグの決定
			dest.EditFlag = Common.CCommon.GetEditFlag( source.EditFlag );
			// The returned reference is the same object left in dest, whether it was created here
			// or passed in.
			return dest;
		}

		/// <summary>
		/// Boolean型へ変更
		/// </summary>
		/// <param name="strParam">変換前の文字列</param>
		/// <returns>変換後の値</returns>
		private static bool ChengeBoolean( string strParam )
		{
			// The empty-string case is handled first because Convert.ToBoolean throws
			// FormatException on "".
			if ( strParam == string.Empty )
			{
				return false;
			}
			// Convert.ToBoolean accepts "True" or "False" in any case, with surrounding
			// whitespace, and returns false for null. Any other text throws FormatException.
			return System.Convert.ToBoolean( strParam );
		}

		/// <summary>
		/// アドレス帳情報コレクションを変換し返します。<br></br>
		/// </summary>
		/// <param name="sourceList">ラスタのアドレス帳情報コレクション</param>
		public static Libjocket.Device.Address.CAbbrCollection Convert(
			Raster.Device.Address.CAbbrCollection sourceList )
		{
			// Unlike CreateCollection, this applies no send-mode filter: every entry is converted,
			// BoxBody included, in source order.
			Libjocket.Device.Address.CAbbrCollection list = new Libjocket.Device.Address.CAbbrCollection();
			foreach ( Raster.Device.Address.CAbbr source in sourceList )
			{
				list.Add( Convert( source ) );
			}
			return list;
		}

		/// <summary>
		/// アドレス帳情報をプロパティ単位でコピーし返します。<br></br>
		/// </summary>
		/// <param name="source">変換元のアドレス帳情報</param>
		public static Libjocket.Device.Address.CAbbr Convert( Raster.Device.Address.CAbbr source )
		{
			Libjocket.Device.Address.CAbbr dest = new Libjocket.Device.Address.CAbbr();
			// Defaults are set first, so any property the reflection copy does not write keeps its
			// SetDefault value.
			dest.SetDefault( true );

			// Transfer takes a ref object, so the reference is held in oDest while dest still
			// names the same instance.
			object oDest = dest;
			// The edit flag is set after this call, so the mapped value replaces whatever the
			// property copy wrote.
			CTransferByReflection.Transfer( source, ref oDest, CTransferByReflection.CopyMethod.PropToProp );

			// 編集フラグを変換
			dest.EditFlag = Common.CCommon.GetEditFlag( source.EditFlag );

			return dest;
		}
	}
}
