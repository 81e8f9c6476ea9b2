// Written from the V61toV77 copy of this class in DataConvertV77 (019), read as V7.19.
using System;

using V61 = DRADEVIO.bt.psa.v4.DataObjectV61;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;
using V61Common = DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V61toV719.Address
{
	/// <summary>
	/// アドレス帳登録の変換を行います
	/// V61更新分 v4.1.26033.20078
	/// </summary>
	public class CAbbr
	{
		/// <summary>
		/// 変換
		/// </summary>
		/// <param name="sourceList">変換元R1.0.0</param>
		/// <returns>変換後</returns>
		public static V719.Device.Address.CAbbrCollection CreateCollection(V61.Device.Address.CAbbrCollection sourceList)
		{
			// The result is built fresh and only sendable entries are added, so it can be shorter
			// than sourceList and its indices need not line up with the source's.
			V719.Device.Address.CAbbrCollection collection =
							new V719.Device.Address.CAbbrCollection();

			foreach (V61.Device.Address.CAbbr source in sourceList)
			{
				// Passing null makes ConvertItem allocate a new V719 entry for each source item;
				// the returned object is what goes into the collection.
				V719.Device.Address.CAbbr dest = null;
				// Entries whose send mode is NotRegistered are dropped here.
				if (IsEnableSendMode(source))
				{
					collection.Add(ConvertItem(source, ref dest));
				}
			}

			return collection;
		}

		/// <summary>
		/// 変更された未登録のリストを構築する
		/// </summary>
		/// <param name="sourceList">変換もと</param>
		/// <param name="destList">変換先・変更する場所</param>
		/// <param name="intStartIndex">変換開始場所</param>
		/// <returns></returns>
		public static int MoveCollection(V61.Device.Address.CAbbrCollection sourceList,
											ref V719.Device.Address.CAbbrCollection destList,
												int intStartIndex)
		{
			// a_tmpArray collects, in ascending order, the destList indices from intStartIndex
			// onward whose flag is Appended or Modified; intIndex counts those slots, and len
			// counts the slots overwritten and is the return value. Source entries flagged
			// Appended, Modified or Deleted that have a sendable mode are then written onto those
			// slots in source order. Example: destList flags [Registered, Appended, Modified,
			// Registered] with intStartIndex 1 give slots {1, 2}. Source flags [Registered,
			// Deleted, Appended, Modified], all sendable, write the Deleted entry to index 1 and
			// the Appended entry to index 2, then the scan stops and 2 is returned.
			int[] a_tmpArray = null;
			int intIndex = 0;
			int len = 0;

			// newList is the same collection object as destList, so its entries are changed in
			// place; destList itself is never reassigned through the ref.
			V719.Device.Address.CAbbrCollection newList = destList;

			// Nothing happens when intStartIndex is past the last index; a start on the final
			// entry still scans that entry.
			if (intStartIndex <= newList.Count - 1)
			{
				for (int i = intStartIndex; i <= newList.Count - 1; i++)
				{
					// Only the V719 flags already in destList decide which slots can be reused;
					// entries with any other flag, Deleted included, are never overwritten.
					V719.Device.Common.CEnumDefine.EEditFlag type = newList[i].EditFlag;
					if (type == V719.Device.Common.CEnumDefine.EEditFlag.Appended || type == V719.Device.Common.CEnumDefine.EEditFlag.Modified)
					{
						// Array.Resize on the null array creates a one-element array, and each
						// later match grows it by one.
						Array.Resize(ref a_tmpArray, intIndex + 1);
						a_tmpArray[intIndex] = i;
						intIndex++;
					}
				}

				// With no reusable slots the source list is not scanned at all and 0 is returned.
				if (intIndex > 0)
				{
					foreach (V61.Device.Address.CAbbr source in sourceList)
					{
						// Ends the scan as soon as every collected slot has been filled, even if
						// qualifying source entries remain.
						if (len >= intIndex) break;
						//編集状態が都合いい奴だけ処理
						switch (source.EditFlag)
						{
							case V61.Device.Common.CEnumDefine.EEditFlag.Appended:
							case V61.Device.Common.CEnumDefine.EEditFlag.Modified:
							case V61.Device.Common.CEnumDefine.EEditFlag.Deleted:
								
								// A source entry with a NotRegistered send mode is skipped without
								// using up a slot.
								if (IsEnableSendMode(source))
								{
									// Qualifying source entries beyond the collected slots are not
									// written.
									V719.Device.Address.CAbbr dest = newList[a_tmpArray[len]];
									// dest is an existing entry, so ConvertItem fills it instead
									// of creating a new one; members that ConvertItem does not
									// assign keep the values that entry already had.
									ConvertItem(source, ref dest);

									len++;
								}
								break;
							default:
								break;
						}
					}

				}
			}
			// The count is at most the number of Appended or Modified slots found, and 0 when
			// intStartIndex is past the end.
			return len;
		}

		/// <summary>
		///  Pageタグ変換可とFaxDept以外の送信方法(FaxPublic含む)
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		private static bool IsEnableSendMode(V61.Device.Address.CAbbr source)
		{ 
			//Pageタグ変換可とFaxDept以外の送信方法(FaxPublic含む)
			var mode = source.WhatIsMySendMode();

			// Only NotRegistered is rejected; every other SendModeType value returned by
			// WhatIsMySendMode counts as sendable.
			switch (mode)
			{
				case V61Common.CEnumDefine.SendModeType.NotRegistered:
					return false;
				default:
					return true;
			}
		}



		/// <summary>
		/// V719に変換
		/// </summary>
		/// <param name="source">変換もと</param>
		/// <param name="dest">変換先null可</param>
		/// <returns>変換結果</returns>
		public static V719.Device.Address.CAbbr ConvertItem(
													V61.Device.Address.CAbbr source,
													ref V719.Device.Address.CAbbr dest)
		{
			// With a null dest a new V719 entry is created; either way the ref variable and the
			// return value end up pointing to the same filled object.
			if (dest == null)
			{
				dest = new V719.Device.Address.CAbbr();
			}

			// tmpAbbr is the same object as dest. The sections below are filled through the nested
			// objects dest already holds, so those objects must be non-null on dest, and any
			// member not assigned here keeps its earlier value.
			var tmpAbbr = dest;

			tmpAbbr.AbbrNo = source.AbbrNo;
			tmpAbbr.Name = source.Name;
			tmpAbbr.SearchKey = source.SearchKey;
			tmpAbbr.IsWellUse = source.IsWellUse;
			tmpAbbr.EnableCommunicationSetting = source.EnableCommunicationSetting;

			//ReferLicence
			tmpAbbr.ReferLicence = new V719.Device.Address.Parameter.CReferLicence();
			// The reference permission object is replaced rather than filled: its mode is fixed to
			// "Level" and its group number to "0", and only the permitted level comes from the
			// source.
			tmpAbbr.ReferLicence.UseReferLicence = "Level";
			tmpAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			tmpAbbr.ReferLicence.ReferGroupNo = "0";

			//SendConfiguration
			var tmpSendConfiguration = tmpAbbr.SendConfiguration;
			{
				// Unlike ReferLicence, the SendConfiguration object of dest is kept, and only the
				// members listed below are copied into it.
				tmpSendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

				//SendConfiguration.NotificationMode

				var tmpNotificationMode = tmpSendConfiguration.NotificationMode;
				{
					tmpNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
					tmpNotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
				}	//SendConfiguration.NotificationModeEnd

				//SendConfiguration.EmailInfo
				var tmpEmailInfo = tmpSendConfiguration.EmailInfo;
				{
					tmpEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
					tmpEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;

				}//SendConfiguration.EmailInfoEnd
				tmpSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;

				//SendConfiguration.AddressInfo
				var tmpAddressInfo = tmpSendConfiguration.AddressInfo;
				{
					// The send mode is copied as it stands; the NotRegistered filter is applied by
					// the callers, not here.
					tmpAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;
					tmpAddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;

					//SendConfiguration.AddressInfo.FtpServerMode
					var tmpFtpServerMode = tmpAddressInfo.FtpServerMode;
					{
						tmpFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
						tmpFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
						tmpFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
						tmpFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
						tmpFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
						tmpFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
						tmpFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
						tmpFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
					}   //SendConfiguration.AddressInfo.FtpServerMode

					//SendConfiguration.AddressInfo.SmbMode
					var tmpSmbMode = tmpAddressInfo.SmbMode;
					{
						tmpSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
						tmpSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
						tmpSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
						tmpSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
					}   //SendConfiguration.AddressInfo.SmbMode

					//SendConfiguration.AddressInfo.BoxMode
					var tmpBoxMode = tmpAddressInfo.BoxMode;
					{
						tmpBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
						tmpBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
					}  //SendConfiguration.AddressInfo.BoxMode

					//SendConfiguration.AddressInfo.FaxMode
					tmpAddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;

					//SendConfiguration.AddressInfo.IfaxMode
					tmpAddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;

					//SendConfiguration.AddressInfo.SipFaxMode
					tmpAddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;

					//SendConfiguration.AddressInfo.IPAddressFaxMode
					var tmpIPAddressFaxMode = tmpAddressInfo.IPAddressFaxMode;
					{
						tmpIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
						tmpIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;
					}  //SendConfiguration.AddressInfo.IPAddressFaxMode


					//SendConfiguration.AddressInfo.WebDavMode
					var tmpWebDavMode = tmpAddressInfo.WebDavMode;
					{
						tmpWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
						tmpWebDavMode.Folder = source.SendConfiguration.AddressInfo.
																		WebDavMode.Folder;
						tmpWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.
																		WebDavMode.IsProxy;
						tmpWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.
																		WebDavMode.IsSsl;
						tmpWebDavMode.Password = source.SendConfiguration.AddressInfo.
																		WebDavMode.Password;
						tmpWebDavMode.PortNo = source.SendConfiguration.AddressInfo.
																		WebDavMode.PortNo;
						tmpWebDavMode.User = source.SendConfiguration.AddressInfo.
																		WebDavMode.User;
					}  //SendConfiguration.AddressInfo.WebDavMode

					// Address book numbers are copied unchanged, so any references to other
					// entries keep the source numbering.
					tmpAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
					tmpAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.
																		GroupAbbrNo;
																	 
					tmpAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
					tmpAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
					tmpAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;
					tmpAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;

					tmpAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;
				}  //SendConfiguration.AddressInfo
			}  //tmpSendConfigurationEnd

			//FaxConfiguration
			var tmpFaxConfiguration = tmpAbbr.FaxConfiguration;
			{
				// Fax settings follow the same pattern: the existing nested objects of dest are
				// kept and only the members listed are assigned from the source.
				tmpFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

				//FaxConfiguration.FaxCommonMode
				var tmpFaxCommonMode = tmpFaxConfiguration.FaxCommonMode;
				{
					tmpFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

					//FaxConfiguration.FaxCommonMode.CommLine
					var tmpCommLine = tmpFaxCommonMode.CommLine;
					{
						tmpCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
						tmpCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
					}  //FaxConfiguration.FaxCommonMode.CommLine

					tmpFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
					tmpFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
					tmpFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

					//FaxConfiguration.FaxCommonMode.InOutSide
					var tmpInOutSide = tmpFaxCommonMode.InOutSide;
					{
						tmpInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
						tmpInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
					}  //FaxConfiguration.FaxCommonMode.InOutSide

					tmpFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;
					tmpFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;
				}  //FaxConfiguration.FaxCommonMode

				//FaxConfiguration.FaxSendMode
				var tmpFaxSendMode = tmpFaxConfiguration.FaxSendMode;
				{
					tmpFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
					tmpFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
					tmpFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
					tmpFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
					tmpFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;

					//FaxConfiguration.FaxSendMode.Timer
					var tmpTimer = tmpFaxSendMode.Timer;
					{
						tmpTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;

						var tmpTimeAccessValue = tmpTimer.TimeAccessValue;
						{
							tmpTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
							tmpTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
						}
					}  //FaxConfiguration.FaxSendMode.Timer

					tmpFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
					tmpFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;
				}  //FaxConfiguration.FaxSendMode

				//FaxConfiguration.IfaxMode.Capability
				var tmpCapability = tmpFaxConfiguration.IfaxMode.Capability;
				{
					// The capability object reached through IfaxMode is filled in place, like the
					// other nested sections.
					tmpCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

					var tmpResolutionCapability = tmpCapability.ResolutionCapability;
					{
						// The source holds each resolution flag as a string and the destination as
						// a bool, so each one goes through ChengeBoolean, where an empty string
						// becomes false.
						tmpResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
						tmpResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
						tmpResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
						tmpResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
						tmpResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);
					}

					var tmpPaperCapability = tmpCapability.PaperCapability;
					{
						tmpPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
						tmpPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
						tmpPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;
					}

					var tmpCompression = tmpCapability.Compression;
					{
						tmpCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
						tmpCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
						tmpCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
						tmpCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;
					}
				}  //FaxConfiguration.IfaxMode.Capability
			}  //FaxConfigurationEnd

			// The edit flag is mapped last through CCommon.GetEditFlag, so a source flag outside
			// its seven cases becomes the V719 enum's default value.
			tmpAbbr.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}

		/// <summary>
		/// 文字列をboolに変換する(空文字はfalse)
		/// </summary>
		/// <param name="strParam">変換元の文字列</param>
		/// <returns>変換結果</returns>
		private static bool ChengeBoolean(string strParam)
		{
			// An empty string is turned into false before Convert.ToBoolean is called. That method
			// accepts "True" or "False" in any letter case with surrounding whitespace, returns
			// false for null, and throws FormatException for any other text, so a value such as
			// "1" stops the conversion.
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
        /// Listで受け取ってListで帰す
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static V719.Device.Address.CAbbrCollection Convert(V61.Device.Address.CAbbrCollection sourceList)
        {
			// Unlike CreateCollection, this overload converts every entry, NotRegistered send
			// modes included, and copies through reflection instead of ConvertItem; the result has
			// one entry per source item, in the same order.
			V719.Device.Address.CAbbrCollection list = new V719.Device.Address.CAbbrCollection();
            foreach (V61.Device.Address.CAbbr item in sourceList)
            {
	            list.Add(Convert(item));
            }
            return list;
        }

        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static V719.Device.Address.CAbbr Convert(V61.Device.Address.CAbbr source)
        {
	        // SetDefault(true) runs before the transfer, so the defaults are in place before the
	        // source values are copied over them.
	        var dest = new V719.Device.Address.CAbbr();
			dest.SetDefault(true);
			// The ref parameter of Transfer is typed object, so dest is held in an object
			// variable; the method returns dest itself, whatever intDest refers to afterwards.
			object intDest = dest;
            CTransferByReflection.Transfer(source,ref intDest, CTransferByReflection.CopyMethod.PropToField);

            // This runs after the transfer, so the flag mapped by GetEditFlag replaces anything
            // the transfer wrote to EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
		}
	}
}
