/*
 * Converts V79 CAbbr address entries into V71 CAbbr entries in two ways. CreateCollection and
 * MoveCollection go through ConvertItem, which copies each setting by hand into a V71 object and
 * skips sources whose send mode is not registered. The Convert overloads start from
 * SetDefault(true) and copy members by reflection, with no filtering. CreateCollection builds a
 * fresh list, while MoveCollection writes converted entries into free slots of an existing V71
 * list. Every path ends by translating the edit flag through CCommon.GetEditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV71.Address
{
	   /// <summary>
	   /// ＣＡｂｂｒ変換を行うクラスです
	   /// </summary>
	   public class CAbbr
	   {
			#region パブリックメソッド
			/// <summary>
			/// 与えられた情報とアプリケーション設定より、転送用のCAbbrCollectionを生成します
			/// </summary>
			/// <param name="sourceList">作成のもとになるCAbbrCollection</param>
			/// <returns>作成したCAbbrCollectionを返します</returns>
			public static DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection sourceList)
			{
				// A null sourceList makes the foreach throw. An empty one yields an empty
				// collection, and kept entries follow source order.
				DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection ConvertedList = new DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection();
				foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr abbr in sourceList)
				{
					// convertedAbbr is reset to null on each pass, so ConvertItem allocates a new
					// V71 entry every time instead of refilling the previous one.
					DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr convertedAbbr = null;

					if (IsEnableSendMode(abbr))
					{
						ConvertedList.Add(ConvertItem(abbr, ref convertedAbbr));
					}
				}
				return ConvertedList;
			}

			/// <summary>
			/// Destの先頭の値から順番に積むように変換を行います
			/// </summary>
			/// <param name="sourceList">もとになるCAbbrCollection</param>
			/// <param name="destList">積んだデータを返すCAbbrCollection</param>
			/// <param name="intStartIndex">補記録先の先頭</param>
			/// <returns>積んだ個数を返します</returns>
			public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection destList, int intStartIndex)
			{
				// intUpdateIndex collects the destination indices that may be overwritten, and
				// intUpdateCount is its length. intCompCount counts the slots actually filled and
				// is the return value.
				int[] intUpdateIndex = null;
				int intUpdateCount = 0;
				int intCompCount = 0;
			
				// tmpColl is the same collection as destList, so entries are changed in place and
				// destList itself is never reassigned.
				DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection tmpColl = destList;

				/****************************************
				 * destlist からUpdateの場合や削除の対象を探す
				 * 
				 * ***************************************/
				if(intStartIndex <= tmpColl.Count - 1)
				{
					// The scan runs from intStartIndex to the last entry inclusive, but only when
					// intStartIndex is at most Count - 1; with a start beyond the last entry,
					// nothing is scanned and 0 is returned.
					for(int i = intStartIndex; i <= tmpColl.Count - 1; i++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag Flag = tmpColl[i].EditFlag;
						// Only entries flagged Added or Deleted count as free slots. Entries with
						// any other flag are neither recorded nor changed.
						if((Flag == DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Added)
							|| (Flag == DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted))
						{
							// The index array grows by one element per hit, with the old array
							// copied into a new one of length intUpdateCount + 1. The old array
							// always has intUpdateCount elements, so Math.Min copies all of them.
							// For example, with hits at 2 and 4 so far, [2,4] is copied into a
							// length-3 array and the new index goes into position 2.
							int[] intTmpArray = intUpdateIndex;
							intUpdateIndex = new int[intUpdateCount + 1];
							if( intTmpArray != null )
							{
								Array.Copy( intTmpArray, intUpdateIndex, Math.Min( intUpdateCount + 1, intTmpArray.Length ) );
							}
							intUpdateIndex[intUpdateCount] = i;
							intUpdateCount++;
						}
					}
					/******************************************
					 * 置換えられる場所を発見した場合に
					 * sourceList から情報を取得し変換して上書きする
					 * 
					 * ****************************************/
					if(intUpdateCount > 0)
					{
						foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr abbr in sourceList)
						{
							DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag sourceFlag = abbr.EditFlag;
							// Only source entries flagged Registered or Changed are written.
							// Sources with other flags are skipped and use up no slot.
							if((sourceFlag == DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered)
								|| (sourceFlag == DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered)
								|| (sourceFlag == DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Changed))
							{
								// Example: destination flags at indices 1 to 4 are Registered,
								// Added, Deleted, Added and intStartIndex is 1, so intUpdateIndex
								// is [2,3,4]. Two qualifying sources then overwrite indices 2 and
								// 3, index 4 keeps its old content, and 2 is returned.
								if (IsEnableSendMode(abbr) && intCompCount < intUpdateCount)
								{
									// Each qualifying source entry takes the next free slot in
									// order. Once every free slot is taken, the remaining
									// qualifying sources are not written.
									DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr tmpAbbr = tmpColl[intUpdateIndex[intCompCount]];
									// tmpAbbr is non-null, so ConvertItem fills the existing list
									// entry instead of allocating. It also replaces that entry's
									// Added or Deleted flag with the translated source flag.
									ConvertItem( abbr, ref tmpAbbr );
									intCompCount++;
								}				
							}
						}
					}
				}
				// The result is the smaller of the number of free slots and the number of
				// qualifying source entries.
				return intCompCount;
			}

			/// <summary>
			/// 編集対象機能か調べます
			/// </summary>
			/// <param name="source">機能が含まれる機能情報</param>
			/// <returns>true 編集対象 false 編集対象ではない</returns>
			private static bool IsEnableSendMode(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source)
			{
				// The result is false only when WhatIsMySendMode reports NotRegistered. Any other
				// send mode counts as editable.
				DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.SendModeType sendType = source.WhatIsMySendMode();

				if((sendType == DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered)
					|| (sendType == DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered)
					|| (sendType == DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.SendModeType.NotRegistered))
				{
					return false;
				}
				return true;
			}

			/// <summary>
			/// 任意の宛先情報をV71のCAbbr情報に変換を行います
			/// </summary>
			/// <param name="source">変換を行うもとになる情報</param>
			/// <param name="dest">変換先を生成して返します</param>
			/// <returns>変換された情報を返します</returns>
			public static DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr ConvertItem( DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source, ref DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr dest )
			{
				// A null dest gets a new V71 entry, which the caller sees through the ref. A
				// non-null dest is filled in place, which is how MoveCollection overwrites list
				// slots.
				if (dest == null)
				{
					dest = new DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr();
				}
				{
					//ローカル変数を作ることで、全情報を設定しているか確認可能。
					DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr tmpAbbr = dest;
					// Nested settings below are written into the sub-objects dest already holds,
					// not into new ones. Each of those, and each matching source sub-object, must
					// be non-null or a NullReferenceException is thrown.
					tmpAbbr.AbbrNo = source.AbbrNo;
					tmpAbbr.Name = source.Name;
					tmpAbbr.SearchKey = source.SearchKey;
					tmpAbbr.IsWellUse = source.IsWellUse;
					tmpAbbr.EnableCommunicationSetting = source.EnableCommunicationSetting;
					//変数 ReferPossibleLevel増設
					tmpAbbr.ReferLicence = new DataObjectV71.Device.Address.Parameter.CReferLicence();
					tmpAbbr.ReferLicence.UseReferLicence = "Level";
					tmpAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
					tmpAbbr.ReferLicence.ReferGroupNo = "0";
					
					// SendConfiguration
					{
						// configSource refers to dest's SendConfiguration and is written, not
						// read.
						DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CSendConfiguration configSource = tmpAbbr.SendConfiguration;
						configSource.SendGroup = source.SendConfiguration.SendGroup;

						// NotificationMode
						{
							DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CNotificationMode Target = configSource.NotificationMode;
							Target.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;

							// EmailMode
							Target.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
						}

						// EmailInfo
						{
							DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CEmailInfo Target = configSource.EmailInfo;
							Target.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
							Target.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
						}

						// TargetAddressType
						configSource.TargetAddressType = source.SendConfiguration.TargetAddressType;

						// AddressInfo
						{
							DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CAddressInfo Target = configSource.AddressInfo;
							// Every destination mode below is filled whatever SendMode says, so
							// modes not in use still receive the source's values for them.
							Target.SendMode = source.SendConfiguration.AddressInfo.SendMode;

							// EmailMode
							Target.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

							// FtpServerMode
							{
								DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CFtpServerMode ftpTarget = Target.FtpServerMode;
								ftpTarget.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
								ftpTarget.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
								ftpTarget.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
								ftpTarget.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
								ftpTarget.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
								ftpTarget.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
								ftpTarget.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
								ftpTarget.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
							}

							// SmbMode
							{
								DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CSmbMode smbTarget = Target.SmbMode;
								smbTarget.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
								smbTarget.User = source.SendConfiguration.AddressInfo.SmbMode.User;
								smbTarget.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
								smbTarget.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
							}
			
							// BoxMode
							{
								DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CBoxMode BoxTarget = Target.BoxMode;
								BoxTarget.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
								BoxTarget.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
							}

							// FaxMode
							Target.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

							// IfaxMode
							Target.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

							// SipFaxMode
							Target.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

							// IPAddressFaxMode
							{
								DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CIPAddressFaxMode Target2 = Target.IPAddressFaxMode;
								Target2.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
								Target2.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
							}

							// WebDavMode
							{
								DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CWebDavMode webDavTarget = Target.WebDavMode;
								webDavTarget.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
								webDavTarget.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
								webDavTarget.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
								webDavTarget.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
								webDavTarget.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
								webDavTarget.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
								webDavTarget.User = source.SendConfiguration.AddressInfo.WebDavMode.User;
							}
							// The linked entry and group numbers, the S/MIME setting fields and
							// SmimeData are assigned directly from the source.
							Target.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
							Target.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;
							Target.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
							Target.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
							Target.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
							Target.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;
							Target.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
						}
					}
			
					// FaxConfiguration
					{
						// configSource here refers to dest's FaxConfiguration, which is written,
						// not read.
						DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CFaxConfiguration configSource = tmpAbbr.FaxConfiguration;

						// NetworkFaxMode
						configSource.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

						// FaxCommonMode
						{
							DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CFaxCommonMode Target = configSource.FaxCommonMode;
							Target.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

							// CommLine
							{
								DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CCommLine commSource = Target.CommLine;
								commSource.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
								commSource.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
							}
							Target.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
							Target.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
							Target.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;
							Target.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
							Target.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
							Target.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
							Target.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
						}

						// FaxSendMode
						{
							DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CFaxSendMode Target = configSource.FaxSendMode;
							Target.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
							Target.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
							Target.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
							Target.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
							Target.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
							Target.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
							Target.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

							{
								// Of the timer, only IsEnable, Hour and Minute are copied.
								Target.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

								DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CTimeAccessValue tmpTime = Target.Timer.TimeAccessValue;
								tmpTime.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
								tmpTime.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
							}

						}

						// IfaxMode
						{
							// Capability
							{
								DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CCapability Target = configSource.IfaxMode.Capability;
								Target.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;
								// ResolutionCapability
								{
									// The V79 resolution values are strings while the V71 ones are
									// booleans, so each passes through ChengeBoolean. The paper
									// and compression flags below are assigned directly.
									DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CResolutionCapability otherResolution = source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability;
									DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CResolutionCapability Target2 = Target.ResolutionCapability;
									Target2.IsResol200_100 = ChengeBoolean( otherResolution.Resol200_100 );
									Target2.IsResol200_200 = ChengeBoolean( otherResolution.Resol200_200 );
									Target2.IsResol300_300 = ChengeBoolean( otherResolution.Resol300_300 );
									Target2.IsResol400_400 = ChengeBoolean( otherResolution.Resol400_400 );
									Target2.IsResol600_600 = ChengeBoolean( otherResolution.Resol600_600 );
								}

								// PaperCapability
								{
									DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CPaperCapability otherPaper = source.FaxConfiguration.IfaxMode.Capability.PaperCapability;
									DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CPaperCapability Target2 = Target.PaperCapability;
									Target2.IsFaxOriginalWidth1 = otherPaper.IsFaxOriginalWidth1;
									Target2.IsFaxOriginalWidth2 = otherPaper.IsFaxOriginalWidth2;
									Target2.IsFaxOriginalWidth3 = otherPaper.IsFaxOriginalWidth3;
								}

								// Compression
								{
									DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter.CCompression  otherCompression = source.FaxConfiguration.IfaxMode.Capability.Compression;
									DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CCompression  Target2 = Target.Compression;
									Target2.IsMh = otherCompression.IsMh;
									Target2.IsMmr = otherCompression.IsMmr;
									Target2.IsMr = otherCompression.IsMr;
									Target2.IsJbig = otherCompression.IsJbig;
								}
							}
						}
					}
				}
				// EditFlag is set after all data, so both the new-object and the in-place paths
				// end with the source's translated flag.
				dest.EditFlag = DataConvertV79.UnityToUnity.V79toV71.Common.CCommon.GetEditFlag( source.EditFlag );
				return dest;	
			}

			/// <summary>
			/// 文字列を真偽値に変換します
			/// </summary>
			/// <param name="strParam">変換する文字列</param>
			/// <returns>空文字列の場合は false を返します</returns>
			private static bool ChengeBoolean( string strParam )
			{
				// Only the exact empty string is handled here. Convert.ToBoolean accepts "True" or
				// "False" in any letter case with surrounding white space and returns false for
				// null. Any other text, such as "1" or "yes", makes it throw FormatException.
				if( strParam == "" )
				{
					return false;
				}
				return System.Convert.ToBoolean( strParam );
			}
			#endregion

			#region Convert

			/// <summary>
			/// 変換を行います
			/// </summary>
			/// <param name="sourceList">もとになる情報</param>
			/// <returns>変換された情報</returns>
			public static DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbrCollection sourceList)
			{
				// Unlike CreateCollection, every source entry is converted, with no send-mode or
				// edit-flag filtering. A null sourceList throws at the foreach.
				DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection tmpCollection = new DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection();
				foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr abbr in sourceList)
				{
					tmpCollection.Add(Convert(abbr));
				}
				return tmpCollection;
			}

			/// <summary>
			/// 変換を行います
			/// </summary>
			/// <param name="source">もとになる情報</param>
			/// <returns>変換された情報</returns>
			public static DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CAbbr source)
			{
				// SetDefault(true) runs first, so members the reflection transfer does not reach
				// keep their defaults.
				DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr();
				dest.SetDefault(true);
				// o is only the ref argument Transfer requires, and the method goes on working
				// with dest. EditFlag is assigned after the transfer, so the returned flag is the
				// one from CCommon.GetEditFlag whatever the transfer wrote.
				object o = dest as object;
				// そのままの変数だけ設定
				DataConvertV79.UnityToUnity.CTransferByReflection.Transfer(source, ref o, DataConvertV79.UnityToUnity.CTransferByReflection.CopyMethod.FieldToProp);
				// Flag
				dest.EditFlag = DataConvertV79.UnityToUnity.V79toV71.Common.CCommon.GetEditFlag(source.EditFlag);
				return dest;
			}
			#endregion
	   }
}
