/*
 * Converts version 77 address book entries (abbreviated entries, groups and program keys) into
 * version 422 objects. CAbbr has two routes. CreateCollection and MoveCollection use the
 * hand-written field copy in ConvertItem and drop entries whose send mode is NotRegistered, while
 * the Convert overloads start from V422 defaults and copy by reflection with no filtering.
 * MoveCollection writes into existing destination entries in place instead of adding new ones.
 * CGroupAbbr and CProgramKey each convert a collection by mapping every element through their
 * single-item Convert, and every item path ends by mapping the edit flag through
 * CCommon.GetEditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV422.Address
{
	// 省略サイズ
	#region CAbbr
	public class CAbbr
	{
		/// <summary>
		/// Builds a new list holding a fresh V422 entry for each source entry that passes
		/// IsEnableSendMode, in source order; rejected entries are dropped, so the result can be
		/// shorter than the source, and an empty source yields an empty list.
		/// </summary>
		public static DataObjectV422.Device.Address.CAbbrCollection CreateCollection(DataObjectV77.Device.Address.CAbbrCollection sourceList)
		{
			DataObjectV422.Device.Address.CAbbrCollection destList;
			DataObjectV77.Device.Address.CAbbr sourceAbbr;
			DataObjectV422.Device.Address.CAbbr destAbbr;

			destList = new DataObjectV422.Device.Address.CAbbrCollection();
			foreach (DataObjectV77.Device.Address.CAbbr sourceItr in sourceList)
			{
				sourceAbbr = sourceItr;
				// Reset to null on every pass so ConvertItem allocates a new entry; if the
				// previous entry were left here, that same object would be overwritten and added
				// to the list again.
				destAbbr = null;
                if (IsEnableSendMode(sourceAbbr) == true)
				{
					destList.Add(ConvertItem(sourceAbbr, ref destAbbr));
				}
			}
			return destList;
		}

		/// <summary>
		/// Overwrites, in source order, the destination entries marked Update or Insert at or after
		/// intStartIndex, and returns how many were overwritten. The move stops once every such
		/// destination entry is filled.
		/// </summary>
		public static int MoveCollection(DataObjectV77.Device.Address.CAbbrCollection sourceList, 
										    ref DataObjectV422.Device.Address.CAbbrCollection destList, int intStartIndex)
		{
			// Grown by one slot per match with Array.Resize, which also allocates the first slot
			// when the array is still null.
			int[] changeIndex = null;
			int changeNum = 0;
			// Number of collected destination slots already overwritten; this is also the method's
			// return value.
			int destCount = 0;  // Abbr Check

			//変更のあったインデックスを先に全部集める----------
			if (intStartIndex <= destList.Count - 1)
			{
				for (int i = intStartIndex; i <= destList.Count - 1; i++)
				{
					// Example: with five destination entries and intStartIndex 2, where entries 2
					// and 4 are Modified or Appended, the scan gives changeIndex {2, 4} and
					// changeNum 2.
					if ((destList[i].EditFlag == DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified) ||
						(destList[i].EditFlag == DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended))
					{
						Array.Resize(ref changeIndex, changeNum + 1);
						changeIndex[changeNum] = i;
						changeNum++;
					}
				}
				//------------------------------------------------

				if (changeNum > 0)
				{
					// Qualifying source entries fill the collected slots in order. Continuing the
					// example, the first qualifying source entry overwrites index 2 and the second
					// overwrites index 4, and a third is never converted because the loop breaks
					// at destCount 2.
					foreach (DataObjectV77.Device.Address.CAbbr sourceItr in sourceList)
					{
                        if (destCount >= changeNum)
                            break;
                        // Only Registered and Modified source entries are moved; entries with any
                        // other edit flag are skipped and use up no slot.
                        switch (sourceItr.EditFlag)
                        {
                            case DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // 拡張送信先かどうかチェック
                                if (IsEnableSendMode(sourceItr) == true)
                                {
                                    // 通常はここに入ってくる
                                    DataObjectV422.Device.Address.CAbbr destAbbr = destList[changeIndex[destCount]];
                                    // destAbbr is non-null here, so ConvertItem writes its fields
                                    // into the existing list entry, EditFlag included, instead of
                                    // replacing the entry.
                                    ConvertItem(sourceItr, ref destAbbr);
                                    destCount++;
                                }
                                break;
							}
					}
				}

			}
			return destCount;
		}

        /// <summary>拡張送信先のチェック</summary>
        /// <param name="source">アドレス帳</param>
        /// <returns>ture:通常送信先   false:拡張送信情報</returns>
        private static bool IsEnableSendMode(DataObjectV77.Device.Address.CAbbr source)
        {
            DataObjectV77.Device.Common.CEnumDefine.SendModeType tmpType;
            tmpType = source.WhatIsMySendMode();
            // Every send mode other than NotRegistered counts as enabled.
            if (tmpType == DataObjectV77.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                tmpType == DataObjectV77.Device.Common.CEnumDefine.SendModeType.NotRegistered ||
                tmpType == DataObjectV77.Device.Common.CEnumDefine.SendModeType.NotRegistered)
            {
                return false;
            }

            return true;
        }

		#region ConvertItem
		/// <summary>
		/// このメソッドは、一つだけのCAbbrNoのみをコンバートする時にキーを初期化
		/// してしまうため、destにdestCollection内にあるオブジェクトを引数として渡す場合は、
		/// 厳重に注意が必要です。なお、CollectionをCLassCopyする場合は、このメソッドを使用せずに
		/// CollectionのClassCopyをお使いください。
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static DataObjectV422.Device.Address.CAbbr ConvertItem(DataObjectV77.Device.Address.CAbbr source,
																		ref DataObjectV422.Device.Address.CAbbr dest)
		{
			// A null dest gets a new entry, and because dest is passed by ref the caller's
			// variable then points to it; the same object is also the return value.
			if (dest == null)
			{
				dest = new DataObjectV422.Device.Address.CAbbr();
			}

			DataObjectV422.Device.Address.CAbbr destAbbr;
			// After this point every nested object of dest other than ReferLicence is written
			// into, not created. Both dest (new or passed in) and source must therefore already
			// hold their SendConfiguration and FaxConfiguration sub-objects.
			destAbbr = dest;

			//------------------------------------------------------------------
			destAbbr.AbbrNo = source.AbbrNo;

			destAbbr.Name = source.Name;

			destAbbr.SearchKey = source.SearchKey;
            destAbbr.IsWellUse = source.IsWellUse;
			//------------------------------------------------------------------
			destAbbr.EnableCommunicationSetting = source.EnableCommunicationSetting;

			// ReferLicence is replaced by a new object in which UseReferLicence and ReferGroupNo
			// get fixed values and only ReferPossibleLevel comes from the source.
			destAbbr.ReferLicence = new DataObjectV422.Device.Address.Parameter.CReferLicence();
			destAbbr.ReferLicence.UseReferLicence = "Level";
			destAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;       // V2.2 New
			destAbbr.ReferLicence.ReferGroupNo = "0";         // V2.2 New

            //-----V71---------------------------------------------
            destAbbr.SendConfiguration.SendGroup = source.SendConfiguration.SendGroup;

            // ----- V7.0追加---->
            destAbbr.SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification;
            destAbbr.SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo;
            // ----- V7.0追加----<

            //----------V7.1----------------------------
            destAbbr.SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo;
            destAbbr.SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo;
            //------------------------------------------------

			//-----V70---------------------------------------------
			// ----- V7.0追加（67用には、AddressGroupノードはない）---->
			destAbbr.SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType;		// V2.4 New
			// ----- V7.0追加----<

			destAbbr.SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode;

			//------------------------------------------------------------------
			destAbbr.SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo;
			//------------------------------------------------------------------
            destAbbr.SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User;
			//------------------------------------------------------------------
			destAbbr.SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password;
            //------------------------------------------------------------------
			destAbbr.SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder;
			//------------------------------------------------------------------
			destAbbr.SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address;
			//------------------------------------------------------------------
			destAbbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo;
			//------------------------------------------------------------------
			destAbbr.SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy;
			//------------------------------------------------------------------
			destAbbr.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous;
			//------------------------------------------------------------------
			destAbbr.SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive;
			//------------------------------------------------------------------
			destAbbr.SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host;
			//------------------------------------------------------------------
			destAbbr.SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User;
			//------------------------------------------------------------------
			destAbbr.SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password;
			//------------------------------------------------------------------

			//------------------------------------------------------------------
			destAbbr.SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder;
			//------------------------------------------------------------------
			destAbbr.SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name;
			//------------------------------------------------------------------
			destAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID;
			//------------------------------------------------------------------
			destAbbr.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber;       // V3.0 New
			//------------------------------------------------------------------
			destAbbr.SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo;               // V3.0 New

			destAbbr.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber;
			destAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host;
			destAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo;

			destAbbr.SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address;
			destAbbr.SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder;
			destAbbr.SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy;
			destAbbr.SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl;
			destAbbr.SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password;
			destAbbr.SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo;
			destAbbr.SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User;

			destAbbr.SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo;
			destAbbr.SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo;

			//SMIME
			destAbbr.SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo;
			destAbbr.SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType;
			destAbbr.SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize;          // V2.2 New
			destAbbr.SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData;          // V2.2 New
			destAbbr.SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData;

			//-----------------------------------------------------------------
			//V40
			destAbbr.FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model;

			destAbbr.FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability;

			destAbbr.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo;
			destAbbr.FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line;
			// For Line3 or Line4 the nested CommLine is forced to "None" after Line is copied. For
			// any other line it keeps the value dest already had, which for an entry reused by
			// MoveCollection is its old value.
			if (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") ||
				source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4"))
			{
				destAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None";
			}


			destAbbr.FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas;
			destAbbr.FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF;
			destAbbr.FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF;

			destAbbr.FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable;
			destAbbr.FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side;
			destAbbr.FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal;          // V2.2 New
			destAbbr.FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck;          // V2.2 New

			destAbbr.FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend;
			destAbbr.FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend;
			destAbbr.FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend;
			destAbbr.FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode;
			destAbbr.FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend;
			destAbbr.FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable;
			destAbbr.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour;
			destAbbr.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute;
			destAbbr.FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB;
			destAbbr.FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD;

			//------------------------------------------------------
			//I-フ゜
			destAbbr.FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability;

			// V77 holds these resolution flags as strings and V422 as booleans; ChengeBoolean maps
			// each one.
			destAbbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100);
			destAbbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200);
			destAbbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300);
			destAbbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400);
			destAbbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600);

			destAbbr.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1;
			destAbbr.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2;
			destAbbr.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3;

			destAbbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh;
			destAbbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr;
			destAbbr.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr;
			destAbbr.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig;

			// The edit flag is written last and replaces whatever dest had, so an entry
			// overwritten by MoveCollection takes the source's mapped flag.
			destAbbr.EditFlag = DataConvertV77.UnityToUnity.V77toV422.Common.CCommon.GetEditFlag(source.EditFlag);

			return dest;
		}

        /// <summary>
        /// An empty string gives false. Any other value goes to Convert.ToBoolean, which accepts
        /// "True" or "False" in any letter case with surrounding spaces, returns false for null and
        /// throws FormatException for other text.
        /// </summary>
        private static bool ChengeBoolean(string strParam)
        {
            if (strParam == "") 
            {
                return false;
            }
            return System.Convert.ToBoolean(strParam);
        }
		#endregion ConvertItem

		/// <summary>
		/// Maps every source entry through the reflection-based single-item Convert, with no send
		/// mode filter; list order follows the source.
		/// </summary>
		public static DataObjectV422.Device.Address.CAbbrCollection Convert(DataObjectV77.Device.Address.CAbbrCollection sourceList)
		{
			DataObjectV422.Device.Address.CAbbrCollection destList = new DataObjectV422.Device.Address.CAbbrCollection();
			foreach (DataObjectV77.Device.Address.CAbbr sourceItr in sourceList)
			{
				destList.Add(Convert(sourceItr));
			}
			return destList;
		}

		public static DataObjectV422.Device.Address.CAbbr Convert(DataObjectV77.Device.Address.CAbbr source)
		{
			DataObjectV422.Device.Address.CAbbr dest = new DataObjectV422.Device.Address.CAbbr();
			// Starts from V422 defaults, so any property the reflection copy does not reach keeps
			// its default value.
			dest.SetDefault(true);

			object obj = dest;
			// The transfer works through obj, but dest is what gets returned, so the result
			// depends on the transfer filling that same object rather than assigning obj a new
			// one.
			CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.FieldToProp);

			// Set after the transfer so that the mapped flag wins over anything the copy wrote to
			// EditFlag.
			dest.EditFlag = DataConvertV77.UnityToUnity.V77toV422.Common.CCommon.GetEditFlag(source.EditFlag);
			return dest;
		}
	}
	#endregion CAbbr

	#region CGroupAbbr
	/// <summary>
	/// Converts group entries by explicit field copy rather than reflection, and filters none out.
	/// </summary>
	public class CGroupAbbr
	{
		/// <summary>
		/// Converts each group in source order; an empty source gives an empty list.
		/// </summary>
		public static DataObjectV422.Device.Address.CGroupAbbrCollection Convert(DataObjectV77.Device.Address.CGroupAbbrCollection sourceList)
		{
			DataObjectV422.Device.Address.CGroupAbbrCollection destList = new DataObjectV422.Device.Address.CGroupAbbrCollection();
			foreach (DataObjectV77.Device.Address.CGroupAbbr sourceItr in sourceList)
			{
				destList.Add(Convert(sourceItr));
			}
			return destList;
		}

		public static DataObjectV422.Device.Address.CGroupAbbr Convert(DataObjectV77.Device.Address.CGroupAbbr source)
		{
			DataObjectV422.Device.Address.CGroupAbbr destItem = new DataObjectV422.Device.Address.CGroupAbbr();
			// Defaults cover every property not copied below.
			destItem.SetDefault(true);	

			destItem.GroupAbbrNo = source.GroupAbbrNo;
			destItem.Name = source.Name;
			destItem.SendGroup = source.SendGroup;

			// A new list receives the number strings one by one, so the V422 group does not share
			// its list object with the source.
			destItem.AbbrNoList = new DataObjectV422.Device.Address.Parameter.CAbbrNoList();
			foreach (string strItr in source.AbbrNoList)
			{
				destItem.AbbrNoList.Add(strItr);
			}

			destItem.Model = source.Model;

			// V-ComLite用
			destItem.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
			// Unlike CAbbr.ConvertItem, all three licence values here come from the source and are
			// written into dest's existing ReferLicence object.
			destItem.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
			destItem.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
			destItem.EditFlag = DataConvertV77.UnityToUnity.V77toV422.Common.CCommon.GetEditFlag(source.EditFlag);
			return destItem;
		}
	}
	#endregion CGroupAbbr

	#region CProgramKey
	/// <summary>
	/// Converts program keys the same way CAbbr.Convert does, through defaults plus reflection
	/// copy.
	/// </summary>
	public class CProgramKey
	{
		/// <summary>
		/// Every program key is mapped and none is filtered; an empty source gives an empty list.
		/// </summary>
		public static DataObjectV422.Device.Address.CProgramKeyCollection Convert(DataObjectV77.Device.Address.CProgramKeyCollection sourceList)
		{
			DataObjectV422.Device.Address.CProgramKeyCollection destList = new DataObjectV422.Device.Address.CProgramKeyCollection();
			foreach (DataObjectV77.Device.Address.CProgramKey sourceItr in sourceList)
			{
				destList.Add(Convert(sourceItr));
			}
			return destList;
		}

		public static DataObjectV422.Device.Address.CProgramKey Convert(DataObjectV77.Device.Address.CProgramKey source)
		{
			DataObjectV422.Device.Address.CProgramKey dest = new DataObjectV422.Device.Address.CProgramKey();
			dest.SetDefault(true);

			object obj = dest;
			// Copies the source into the defaulted object; EditFlag is then set explicitly and
			// overrides whatever the copy wrote.
			CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.FieldToProp);

			dest.EditFlag = DataConvertV77.UnityToUnity.V77toV422.Common.CCommon.GetEditFlag(source.EditFlag);
			return dest;
		}
	}
	#endregion CProgramKey
}
