// Written from the V79toV422 copy of this class in DataConvertV79 (020), read as V7.19.


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV422.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
    using DstCommonDefine = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common;
    using DstCollectionDefine = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth;
    using DstUserAuthDefine = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter;
    using static DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV422.Common.CCommon;

	/// <summary>
	/// Converts V7.19 user records into V4.2.2 user records, either into a new collection or by
	/// overwriting selected items of an existing one, and maps the newer string-valued function
	/// limits onto the V4.2.2 boolean flags; oAppOption is only passed along to the item and
	/// auth-setting converters.
	/// </summary>
	public class CUser
	{
		/// <summary>
		/// CUserオブジェクトのTo間リスト作成
		/// </summary>
		/// <param name="sourceList"></param>
		/// <returns></returns>
		/// <remarks></remarks>
		public static DstCollectionDefine.CUserInfoCollection CreateCollection(CUserInfoCollection sourceList, CAppOption oAppOption)
		{
			DstCollectionDefine.CUserInfoCollection dest = new DstCollectionDefine.CUserInfoCollection();
			foreach (CUserInfo source in sourceList)
			{
				// ConvertItem turns a null source item into a null entry, so the new collection
				// has one entry per source item, in source order.
				dest.Add(ConvertItem(source, null, oAppOption));
			}
			return dest;
		}

		/// <summary>
		/// CUserオブジェクトの移し変え
		/// </summary>
		/// <param name="sourceList">移す元のCUserオブジェクト</param>
		/// <param name="destList">移す先のCUserオブジェクト</param>
		/// <param name="intStartIndex">移す先の開始インデックス</param>
		/// <returns>移した件数</returns>
		/// <remarks></remarks>
		public static int MoveCollection(CUserInfoCollection sourceList, ref DstCollectionDefine.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
		{
			// intEditDestIndex holds the destination indexes that may be overwritten,
			// intEditDestIndexCounter is its length, and intSetCount counts the items actually
			// written and is returned.
			int[] intEditDestIndex = null;

			int intEditDestIndexCounter = 0;
			int intSetCount = 0;

				// Only runs when the start index is not past the last item; otherwise nothing is
				// written and 0 is returned. Items flagged UPDATE or DELETE from the start index
				// onward are collected, in list order, as slots to overwrite.
				if (intStartIndex <= destList.Count - 1)
				{
					for (int intcounter = intStartIndex; intcounter <= destList.Count - 1; intcounter++)
					{
						switch (destList[intcounter].EditFlag)
						{
							case DstCommonDefine.CEnumDefine.EEditFlag.Modified:
							case DstCommonDefine.CEnumDefine.EEditFlag.Deleted:
								// For example, with start index 1 and destination flags Appended,
								// Modified, Registered, Deleted, slots 1 and 3 are recorded, so at
								// most two source users are written.
								System.Array.Resize(ref intEditDestIndex, intEditDestIndexCounter + 1);
								intEditDestIndex[intEditDestIndexCounter] = intcounter;
								intEditDestIndexCounter += 1;
						    break;
						}
					}
					if (intEditDestIndexCounter > 0)
					{
						// Source users are taken in list order; a Deleted source user, or one with
						// a flag other than the three cases below, never takes a slot.
						foreach (CUserInfo source in sourceList)
						{
							switch (source.EditFlag)
							{
								case CEnumDefine.EEditFlag.Registered:
								case CEnumDefine.EEditFlag.Appended:
								case CEnumDefine.EEditFlag.Modified:
									// Continuing the example, source flags Deleted, Modified,
									// Appended, Registered write the Modified user to slot 1 and
									// the Appended user to slot 3, and Registered then finds both
									// slots used; this break exits only the switch, so the foreach
									// keeps running.
									if (intSetCount >= intEditDestIndexCounter) break;
									// ConvertItem updates the existing destination user in place,
									// although its AuthUserSetting and, when the source has a
									// counter, its AuthCounter are replaced by new objects.
									ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CUserInfo)source, destList[intEditDestIndex[intSetCount]], oAppOption);
									intSetCount += 1;
							    break;
							}
						}
					}
				}
			// Returns a count, 2 in the example, and 0 when the start index is past the end or no
			// Modified or Deleted slot exists.
			return intSetCount;
		}

		/// <summary>
		/// Cuserオブジェクトの変換(型新→型旧)
		/// </summary>
		/// <param name="source">変換元オブジェクト</param>
		/// <returns>変換先オブジェクト</returns>
		/// <remarks></remarks>
		public static DstCollectionDefine.CUserInfo ConvertItem(CUserInfo source, DstCollectionDefine.CUserInfo dest, CAppOption oAppOption)
		{

			// A null source returns null and leaves any passed-in dest untouched.
			if (source == null) { return null; }

			if (dest == null) { dest = new DstCollectionDefine.CUserInfo(); }

				DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
				// ConvertAuthUserSetting is given a null ref, so a new setting object always
				// replaces dest.AuthUserSetting, and the later CardAuthData and refer-licence
				// writes go into this new object.
				dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);
				if (source.UserAuthData != null)
				{
						// Card data is copied only when the method is exactly "CardAuth" (ordinal,
						// case-sensitive); for any other method dest.UserAuthData is not written
						// at all, so a reused dest keeps its earlier values.
						if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
						{
							dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
							dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
							dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
							dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
							dest.UserAuthData.CardType = source.UserAuthData.CardType;
							// CardAuthData comes from source.AuthUserSetting, not from
							// UserAuthData, and is set only on this card path.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
						}
				}

				if (source.AuthCounter != null)
				{
					// Without a source counter, dest.AuthCounter, the refer level and the refer
					// groups are all left as they were.
					dest.AuthCounter = new DstUserAuthDefine.CAuthCounter();
						dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
						dest.AuthCounter.UserType = source.AuthCounter.UserType;

						// One loop index serves all five list copies; each list is created anew
						// and filled element by element, so an empty source list yields an empty
						// one.
						int counter = 0;

						dest.AuthCounter.TotalCounterList = new DstUserAuthDefine.CTypeCounterCollection();

						for (counter = 0; counter <= source.AuthCounter.TotalCounterList.Count - 1; counter++)
						{
							// A fresh null variable per element makes each call create its own
							// CTypeCounter; sharing one across iterations would add the same
							// object repeatedly.
							DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
							dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[counter], ref refNull2));
						}

						dest.AuthCounter.CopyCounterList = new DstUserAuthDefine.CTypeCounterCollection();

						for (counter = 0; counter <= source.AuthCounter.CopyCounterList.Count - 1; counter++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
							dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[counter], ref refNull3));
						}

						dest.AuthCounter.PrintCounterList = new DstUserAuthDefine.CTypeCounterCollection();

						for (counter = 0; counter <= source.AuthCounter.PrintCounterList.Count - 1; counter++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
							dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[counter], ref refNull4));
						}

						dest.AuthCounter.ScanFaxCounterList = new DstUserAuthDefine.CTypeCounterCollection();

						for (counter = 0; counter <= source.AuthCounter.ScanFaxCounterList.Count - 1; counter++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
							dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[counter], ref refNull5));
						}

						dest.AuthCounter.TotalSizeCounterList = new DstUserAuthDefine.CSizeCounterCollection();

						for (counter = 0; counter <= source.AuthCounter.TotalSizeCounterList.Count - 1; counter++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
							dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[counter], ref refNull6));
						}


					//5.0追加情報
						// Refer level and the refer groups are filled in only when the source has
						// an auth counter.
						dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
						dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

						DstUserAuthDefine.CUserReferLicenceGroup referLicenceGroupVal = default(DstUserAuthDefine.CUserReferLicenceGroup);
						// Appends 20 refer groups numbered "1" to "20", each a new object with
						// only ReferGroupNo set; no group settings are read from source.
						for (int i = 1; i <= 20; i++)
						{
							referLicenceGroupVal = new DstUserAuthDefine.CUserReferLicenceGroup();
							referLicenceGroupVal.ReferGroupNo = i.ToString();
							dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(referLicenceGroupVal);
						}
				}

				// GetEditFlag maps unknown V7.19 edit flags to the default V4.2.2 value;
				// IsExecuteCounterClear is copied unchanged.
				dest.EditFlag = GetEditFlag(source.EditFlag);
				dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
			return dest;
		}

		/// <summary>
		/// 認証共通設定オブジェクトの変換(型新→型旧)
		/// </summary>
		/// <param name="source">変換元オブジェクト</param>
		/// <returns>変換先オブジェクト</returns>
		/// <remarks></remarks>
		public static DstUserAuthDefine.CAuthUserSetting ConvertAuthUserSetting(CAuthUserSetting source, ref DstUserAuthDefine.CAuthUserSetting dest, CAppOption oAppOption)
		{

			// Creates the setting when the ref argument is null, so the caller's variable and the
			// return value name the same object; source must be non-null, since its members are
			// read directly.
			if (dest == null) { dest = new DstUserAuthDefine.CAuthUserSetting(); }

				dest.AuthNo = source.AuthNo;
				dest.UserType = source.UserType;
				dest.Address = source.Address;
				dest.UserName = source.UserName;
				dest.OverWritePassword = source.OverWritePassword;
				dest.Password = source.Password;

				dest.TargetTrackType = source.TargetTrackType;
				dest.TrackID = source.TrackID;
				dest.TrackName = source.TrackName;

				dest.IconID = source.IconID;
				dest.AccountStop = source.AccountStop;

				//機能制限
					dest.TotalPrint.Limit = source.TotalPrint.Limit;
					dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

					dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
					dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
					dest.BwPrint.Limit = source.BwPrint.Limit;

					dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
					dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
					dest.ColorPrint.Limit = source.ColorPrint.Limit;

				dest.ColorSend.IsSend = source.ColorSend.IsSend;


					// The five flags for print, scan, print-send, copy and fax-send copied here
					// are replaced below by the string fields, while IsEnableBox and the flags
					// after it keep their copied values.
					dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
					dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
					dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
					dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
					dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
					dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;

					dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
					dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

					//MMなし機種向け対応
					dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;

					// 2.2.15 FMから追加されたデータの変換を追加
					dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
					dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
					//4.0追加
					dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;

					//7.4追加
						//SmartPhoneから→型旧にする際にOffならFalseをセットすること
						if ((source.FunctionLimit.EnablePrint2 == "Off"))
						{
							// Only the exact string "Off" disables a function; any other value,
							// including null, enables it, so for example EnablePrint2 "BlackOnly"
							// gives IsEnablePrint true.
							dest.FunctionLimit.IsEnablePrint = false;
						}
						else
						{
							dest.FunctionLimit.IsEnablePrint = true;
						}
						if ((source.FunctionLimit.EnablePrintSend2 == "Off"))
						{
							dest.FunctionLimit.IsEnablePrintSend = false;
						}
						else
						{
							dest.FunctionLimit.IsEnablePrintSend = true;
						}
						if ((source.FunctionLimit.EnableCopy2 == "Off"))
						{
							dest.FunctionLimit.IsEnableCopy = false;
						}
						else
						{
							dest.FunctionLimit.IsEnableCopy = true;
						}
						// Scan and fax-send follow the same rule, so the V4.2.2 flags keep no
						// trace of whether the source allowed colour or black only.
						if ((source.FunctionLimit.EnableScan2 == "Off"))
						{
							dest.FunctionLimit.IsEnableScan = false;
						}
						else
						{
							dest.FunctionLimit.IsEnableScan = true;
						}
						if ((source.FunctionLimit.EnableFaxSend2 == "Off"))
						{
							dest.FunctionLimit.IsEnableFaxSend = false;
						}
						else
						{
							dest.FunctionLimit.IsEnableFaxSend = true;
						}
						// All three colour and print permissions are forced on, whatever was
						// copied above or set in the source's function limits, unlike
						// CTrack.ConvertTrackSetting, which derives them from those strings.
						dest.ColorSend.IsSend = true;
						dest.ColorPrint.IsPrint = true;
						dest.BwPrint.IsPrint = true;

					// Box limits are copied field by field into the destination's existing
					// BoxNumberLimit.
					dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
					dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
					dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
					dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
			return dest;
		}

		/// <summary>
		/// TypeCounterオブジェクトの変換(型新→型旧)
		/// </summary>
		/// <param name="source">変換元オブジェクト</param>
		/// <returns>変換先オブジェクト</returns>
		/// <remarks></remarks>
		public static DstUserAuthDefine.CTypeCounter ConvertTypeCounter(CTypeCounter source, ref DstUserAuthDefine.CTypeCounter dest)
		{

			// Creates a counter when the ref argument is null and overwrites CounterType and
			// Count; ConvertSizeCounter below follows the same pattern with SizeCode.
			if (dest == null) { dest = new DstUserAuthDefine.CTypeCounter(); }

				dest.CounterType = source.CounterType;
				dest.Count = source.Count;

			return dest;
		}

		/// <summary>
		/// SizeCounterオブジェクトの変換(型新→型旧)
		/// </summary>
		/// <param name="source">変換元オブジェクト</param>
		/// <returns>変換先オブジェクト</returns>
		/// <remarks></remarks>
		public static DstUserAuthDefine.CSizeCounter ConvertSizeCounter(CSizeCounter source, ref DstUserAuthDefine.CSizeCounter dest)
		{

			if (dest == null) { dest = new DstUserAuthDefine.CSizeCounter(); }

				dest.SizeCode = source.SizeCode;
				dest.Count = source.Count;

			return dest;
		}

	}

}
