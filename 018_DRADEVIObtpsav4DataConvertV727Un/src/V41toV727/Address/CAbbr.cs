/*
 * Converts V41 address-book entries into the V727 model by two routes. ConvertItem copies fields
 * explicitly into a given or new entry. CreateCollection uses it to build a new list that drops
 * entries with no send mode, and MoveCollection uses it to overwrite Appended entries already in a
 * destination list with Modified or Deleted source entries. Convert instead fills a defaulted
 * entry by reflection. Every route ends by mapping EditFlag through CCommon.GetEditFlag, so the
 * mapped source flag wins over anything the copy set.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common;
using sourceData = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address;
using destData = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V41toV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V41toV727.Address
{
	/// <summary>アドレス帳のアドレスデータ変換クラス</summary>
	public class CAbbr
	{
		/// <summary>
		/// アドレス帳のアドレスデータ 変換用メソッド
		/// </summary>
		/// <param name="sourceList">ソースとなるデータ</param>
		/// <returns>変換後のデータ</returns> 
        public static CAbbrCollection CreateCollection(sourceData.CAbbrCollection sourceList)
		{
			// Entries are filtered as well as converted: the result holds only entries that
			// IsEnableSendMode accepts, in source order, so it can be shorter than the source, and
			// an empty source gives an empty collection.
			CAbbrCollection _destList = new CAbbrCollection();

            foreach (sourceData.CAbbr dataItem in sourceList)
            {
                // Reset to null for each entry, so ConvertItem creates a new object instead of
                // overwriting the one from the previous pass.
                destData.CAbbr _destItem = null;

                //送信のアドレス以外は外す
                if (IsEnableSendMode(dataItem))
                {
                    _destList.Add(ConvertItem(dataItem, ref _destItem));
                }
            }
			return _destList;
		}

		/// <summary>
		/// プログラムキーアドレス登録関数
		/// </summary>
		/// <param name="sourceList">変換元データ</param>
		/// <param name="destList">変換後データ</param>
		/// <param name="intStartIndex">何番目のデータから追加を行うか</param>
		public static int MoveCollection(sourceData.CAbbrCollection sourceList, ref CAbbrCollection destList, int intStartIndex)
		{
			// arrayDestIndex collects the destination positions of Appended entries, and
			// intDestCount is how many were found. intCnt counts the source entries written into
			// those positions and is also the return value.
			int[] arrayDestIndex = null;
			int intDestCount = 0;
			int intCnt = 0;

			// destList is only read through this alias and is never replaced, so the caller's
			// variable still names the same collection; the entries inside it are changed in
			// place.
			CAbbrCollection tmpDestAbbrCollection = destList;

			// プログラムキーアドレス記録数が周辺変数を上回ったら処理を行わない
            if (intStartIndex < tmpDestAbbrCollection.Count)
            {

                // The guard above requires intStartIndex to be at most Count - 1; with Count 5 and
                // start 5 nothing runs and 0 is returned.
                for (int i = intStartIndex; i <= tmpDestAbbrCollection.Count - 1; i++)
				{
					switch (tmpDestAbbrCollection[i].EditFlag)
					{
						case DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended:		// 追加
							// The array grows by one for each Appended entry, and the earlier
							// indices are copied across, so after the loop it holds exactly
							// intDestCount positions in ascending order.
							int[] arrayTmp = arrayDestIndex;
							arrayDestIndex = new int[intDestCount + 1];
							if (arrayTmp != null)
							{
								Array.Copy(arrayTmp, arrayDestIndex, Math.Min(intDestCount + 1, arrayTmp.Length));
							}
							arrayDestIndex[intDestCount] = i;
							intDestCount++;
							break;
						default:
							break;
					}
                }

                // 変更or削除の数があるかどうかMsgDeviceより判断
				if (intDestCount > 0)
				{
					// Worked case: destination count 6, start 2, and entries 3 and 5 Appended give
					// indices {3, 5}. Source entries Modified (sendable), Deleted (NotRegistered),
					// Modified, Modified then write into 3 and 5. The NotRegistered entry is
					// skipped, and the last Modified entry is dropped because both slots are used,
					// so the method returns 2.
					foreach (sourceData.CAbbr dataItem in sourceList)
					{
						switch (dataItem.EditFlag)
						{
							case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified:		//変更
							case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted:		//削除
								// 送信用のデータではない場合は、処理を行わない
								if (intCnt < intDestCount && IsEnableSendMode(dataItem))
								{
									// プログラムキーアドレス変換＆設定
									destData.CAbbr destItem = tmpDestAbbrCollection[arrayDestIndex[intCnt]];
									// destItem is an existing entry, so ConvertItem overwrites its
									// fields, EditFlag included, instead of creating a new entry.
									ConvertItem(dataItem, ref destItem);
									intCnt++;
								}
								break;

							default:
						 		break;
						}
					}
				}
			}
			// Returns 0 when intStartIndex is not below the destination count, when no Appended
			// entry is found, or when no sendable Modified or Deleted source entry exists.
			return intCnt;
		}

		/// <summary>
		/// 送信用のデータか判断する関数
		/// </summary>
		/// <param name="source">判断する送信用のアドレスのデータ</param>
		/// <returns>送信用データの場合はtrue、以外はfalse</returns>
		private static bool IsEnableSendMode(sourceData.CAbbr source)
		{
			// Only NotRegistered is rejected; every other send mode, fax modes included, counts as
			// sendable and keeps the entry.
			var sendMode = source.WhatIsMySendMode();
			bool bolSendMode = true;

			switch(sendMode)
			{
				// ・本体内部は送信用モードではない
				case CEnumDefine.SendModeType.NotRegistered:
					bolSendMode = false;
					break;

				// ・ファクスは送信用だが、ソースにない(ファクス部が製番によっては存在しない場合がある)場合があるので、別途対応が必要
				default:
                    break;

			}
			return bolSendMode;
		}

		/// <summary>アドレス帳のアドレスデータ変換メソッド</summary>
		/// <param name="source">ソースとなるデータ</param>
		/// <param name="dest">変換後のデータ</param>
		public static destData.CAbbr ConvertItem(sourceData.CAbbr source, ref destData.CAbbr dest)
		{
			// A non-null dest is filled in place and also returned; a null dest is replaced with a
			// new entry, which the caller sees through the ref.
			if (dest == null)
			{
				dest = new destData.CAbbr();
			}

			// 基本情報取得
			dest.AbbrNo = source.AbbrNo;
			dest.Name = source.Name;
			dest.SearchKey = source.SearchKey;
			dest.IsWellUse = source.IsWellUse;
            dest.EnableCommunicationSetting = source.EnableCommunicationSetting;

            // ReferLicence is always rebuilt with UseReferLicence fixed to Level and ReferGroupNo
            // fixed to 0; only ReferPossibleLevel comes from the source.
            dest.ReferLicence = new CReferLicence();
            dest.ReferLicence.UseReferLicence= "Level";
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.ReferGroupNo = "0";

			// 送信情報設定
			var sendConfig = dest.SendConfiguration;
			{
				// 送信部数設定
				sendConfig.SendGroup = source.SendConfiguration.SendGroup;

				// 通知設定
				var notificationMode = sendConfig.NotificationMode;
				{
					notificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;

					// Eメール通知設定
					notificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
				}
				// Eメール情報設定
				var emailInfo = sendConfig.EmailInfo;
				{
					emailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
					emailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
				}

				// 送信アドレス情報設定
				sendConfig.TargetAddressType = source.SendConfiguration.TargetAddressType;

				// 送信先情報設定
				var addrInfo = sendConfig.AddressInfo;
				{
					{
						addrInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

						// Eメール送信先情報設定
						addrInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

						// FTPサーバー送信先情報設定
						var ftp = addrInfo.FtpServerMode;
						{
							ftp.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
							ftp.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
							ftp.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
							ftp.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
							ftp.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
							ftp.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
							ftp.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
							ftp.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
						}

						// SMB送信先情報設定
						var smb = addrInfo.SmbMode;
						{
							smb.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
							smb.User = source.SendConfiguration.AddressInfo.SmbMode.User;
							smb.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
							smb.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
						}

						// BOX送信先情報設定
						var box = addrInfo.BoxMode;
						{
							box.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
							box.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
						}

						// リサーバーファクス設定
						addrInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

						// システムI-Faxアドレス情報設定
						addrInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

						// SIP-Faxアドレス情報設定
						addrInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

						// クイックIP-Faxアドレス情報設定
						var ipFax = addrInfo.IPAddressFaxMode;
						{
							ipFax.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
							ipFax.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
						}

						// WebDAV送信先の設定
						var webdav = addrInfo.WebDavMode;
						{
							webdav.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
							webdav.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
							webdav.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
							webdav.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
							webdav.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
							webdav.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
							webdav.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
						}

						// その他の設定
						addrInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
						addrInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

						// S/MIME設定
						addrInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
						addrInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
						addrInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
						addrInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
						addrInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
					}
				}
			}

			// ファクス設定情報設定
			var faxConfig = dest.FaxConfiguration;
			{
				// ネットワークファクス設定情報
				faxConfig.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

				// ファクス共通設定情報
				var commonMode = faxConfig.FaxCommonMode;
				{
					commonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

					// 回線モード自動検知
					var commLine = commonMode.CommLine;
					{
						commLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
						commLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
					}

					commonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
					commonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
					commonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

					// 内外線設定
					var iOSide = commonMode.InOutSide;
					{
						iOSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
						iOSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
					}

					commonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
					commonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
				}

				// ファクス送信設定
				var faxMode = faxConfig.FaxSendMode;
				{
					faxMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
					faxMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
					faxMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
					faxMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
					faxMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

					var timer = faxMode.Timer;
					{
						timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

						var timerTime = timer.TimeAccessValue;
						{
							timerTime.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
							timerTime.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
						}
					}

					faxMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
					faxMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
				}

				// I-Fax情報量設定
				var ifaxMode = faxConfig.IfaxMode;
				{
					var ifaxCapa = ifaxMode.Capability;
					{
						ifaxCapa.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

						// I-Fax解像度情報設定
						var resolCapa = ifaxCapa.ResolutionCapability;
						{
							// The resolution flags are strings in the source and booleans in the
							// destination, so each one goes through ChengeBoolean.
							resolCapa.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
							resolCapa.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
							resolCapa.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
							resolCapa.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
							resolCapa.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
						}

						// I-Fax用紙情報設定
						var paperCapa = ifaxCapa.PaperCapability;
						{
							paperCapa.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
							paperCapa.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
							paperCapa.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
						}

						// I-Fax符号化方式
						var comp = ifaxCapa.Compression;
						{
							comp.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
							comp.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
							comp.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
							comp.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
						}
					}
				}
			}

			// Set last, so the converted source flag replaces any flag the destination entry had
			// before; this matters when MoveCollection passes in an existing entry.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			return dest;
		}

		/// <summary>Boolean型の文字列を変換する</summary>
		/// <param name="strParam">Boolean型の文字列</param>
		static private bool ChengeBoolean(string strParam)
		{
			// An empty string maps to false. Other values go through Convert.ToBoolean, which
			// accepts True or False in any letter case and throws FormatException for anything
			// else.
			if (strParam == "")
			{
				return false;
			}
			return System.Convert.ToBoolean(strParam);
		}

		/// <summary>
		/// アドレス帳のアドレスデータ 一括変換用メソッド
		/// </summary>
		/// <param name="sourceList">ソースとなるデータ</param>
		/// <returns>変換後のデータ</returns> 
		public static CAbbrCollection Convert(sourceData.CAbbrCollection sourceList)
		{
			// Unlike CreateCollection, this keeps every entry with no send-mode filter and uses
			// the reflection copy.
			CAbbrCollection _destList = new CAbbrCollection();

			foreach (sourceData.CAbbr dataItem in sourceList)
			{
				_destList.Add(Convert(dataItem));
			}
			return _destList;
		}

		/// <summary>アドレス帳のアドレスデータをプロパティから一括転送するメソッド</summary>
		/// <param name="source">ソースとなるデータ</param>
		/// <returns>変換後のデータ</returns> 
		public static destData.CAbbr Convert(sourceData.CAbbr source)
		{
			destData.CAbbr _dest = new destData.CAbbr();

			// Defaults are applied before the transfer, so fields that the reflection copy does
			// not match keep their default values.
			_dest.SetDefault(true);

			object objDest = _dest;
			// Transfer takes its destination as ref object, so _dest is passed in through objDest,
			// and the following lines keep working on _dest.
			CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.PropToField);

			// EditFlag is set after the transfer, so the mapped flag overrides whatever the
			// reflection copy wrote there.
			_dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

			return _dest;
		}
	}
}
