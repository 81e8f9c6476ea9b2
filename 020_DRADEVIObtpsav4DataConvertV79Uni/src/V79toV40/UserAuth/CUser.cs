
/*
 * Converts V79 user-authentication records into V40 user objects, either building a new V40
 * collection or overwriting chosen slots of an existing one. Both collection methods pass each
 * record to ConvertItem. ConvertItem rebuilds the authentication settings with
 * ConvertAuthUserSetting and rebuilds each counter list entry by entry with ConvertTypeCounter and
 * ConvertSizeCounter. The application option is passed down only so ConvertAuthUserSetting can
 * decide how a "BlackOnly" function value becomes a boolean. All methods are static and keep no
 * state between calls.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV40.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV40.Common;
    using V40Common = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common;
    using V40UserAuth = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth;
    using V79Common = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
    using V79UserAuth = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;

/// <summary>
/// Converts user authentication records from the V74 objects to the V40 objects, either into new
/// items or into existing ones.
/// </summary>
public class CUser
{

#region  Create/Add/Move/Clear Item/All 

	/// <summary>
	/// コレクション生成
	/// </summary>
	public static V40UserAuth.CUserInfoCollection CreateCollection(V79UserAuth.CUserInfoCollection sourceList, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
	{

		// Each source item yields one entry, in source order. A null item is passed to Add as
		// null, because ConvertItem returns null for it.
		V40UserAuth.CUserInfoCollection destList = new V40UserAuth.CUserInfoCollection();

		foreach (V79UserAuth.CUserInfo sourceItem in sourceList)
		{
			destList.Add(ConvertItem(sourceItem, null, oAppOption));
		}
		return destList;
	}

	/// <summary>
	/// データを異動する
	/// </summary>
	/// <param name="sourceList">コピー元リスト</param>
	/// <param name="destList">コピー先リスト</param>
	/// <param name="intStartIndex">次の空きindex</param>
	/// <returns>コピーできた件数</returns>
	public static int MoveCollection(V79UserAuth.CUserInfoCollection sourceList, ref V40UserAuth.CUserInfoCollection destList, int intStartIndex, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
	{
		// Positions in destList that may be overwritten. The array grows by one element per
		// qualifying slot and stays null when no slot qualifies.
		int[] intDestIndex = null;
		// Number of qualifying destination slots found, which is also the used length of
		// intDestIndex.
		int intIndexOfIntDestIndex = 0;
		// Number of source items written so far. It is also the cursor into intDestIndex and the
		// value returned.
		int intIndexOfSourceList = 0;
			// Nothing is done and 0 is returned when intStartIndex is past the last index.
			// For example, Count 5 and start 2 scans slots 2 to 4.
			if (intStartIndex <= destList.Count - 1)
			{
				for (int i = intStartIndex; i <= destList.Count - 1; i++)
				{
					// Only slots flagged Modified or Appended are collected; a slot with any other
					// flag is left untouched and out of the mapping.
					switch (destList[i].EditFlag)
					{
						case V40Common.CEnumDefine.EEditFlag.Modified:
						case V40Common.CEnumDefine.EEditFlag.Appended:
							// Array.Resize on a null array allocates a new one, so the first hit
							// needs no separate allocation.
							System.Array.Resize(ref intDestIndex, intIndexOfIntDestIndex + 1);
							intDestIndex[intIndexOfIntDestIndex] = i;
							intIndexOfIntDestIndex += 1;
					    break;
					}
				}

				// When no slot qualifies, the source list is never enumerated and 0 is returned.
				if (intIndexOfIntDestIndex > 0)
				{
					foreach (V79UserAuth.CUserInfo sourceItem in sourceList)
					{
						// Source items flagged Registered, Appended or Modified fill the collected
						// slots in order: the n-th such item overwrites slot intDestIndex[n]. For
						// example, with qualifying slots {1, 3} and three matching items, slots 1
						// and 3 are filled, the third item is skipped and 2 is returned.
						switch (sourceItem.EditFlag)
						{
							case V79Common.CEnumDefine.EEditFlag.Registered:
							case V79Common.CEnumDefine.EEditFlag.Appended:
							case V79Common.CEnumDefine.EEditFlag.Modified:
								// This break leaves only the switch, not the foreach. The
								// remaining source items are still enumerated, but none is written
								// once every slot is used.
								if (intIndexOfSourceList >= intIndexOfIntDestIndex) break;
								// Update mode: ConvertItem writes into the object already in the
								// slot, so its return value is not needed.
								ConvertItem(sourceItem, destList[intDestIndex[intIndexOfSourceList]], oAppOption);
								intIndexOfSourceList += 1;
						    break;
						}
					}
				}
			}
		return intIndexOfSourceList;
	}

#endregion

	// No.15-1 Modify Start
	public static V40UserAuth.CUserInfo ConvertItem(V79UserAuth.CUserInfo source, V40UserAuth.CUserInfo dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
	{

		// A null source returns null before dest is created or touched, so an existing dest stays
		// unchanged.
		if (source == null)
		{
			return null;
		}

		// A null dest selects create mode; a non-null dest is updated in place and returned.
		if (dest == null)
		{
			dest = new V40UserAuth.CUserInfo();
		}

			//認証情報設定
			DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
			// A fresh null ref makes ConvertAuthUserSetting allocate a new settings object. Even
			// in update mode, the dest's previous AuthUserSetting is therefore replaced, not
			// merged.
			dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

			//カードキー情報設定
			if (source.UserAuthData != null)
			{
					// Card data is copied only for DeviceAuthMethod "CardAuth" with card type
					// Felica, Mifare or Hid, all exact case-sensitive matches. In every other case
					// dest.UserAuthData keeps what it held. dest.UserAuthData is written but not
					// created here, so it must already exist.
					if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
					{
						switch (source.UserAuthData.CardType)
						{
							case "Felica":
							case "Mifare":
							case "Hid":
								dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
								dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
								dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
								dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
								dest.UserAuthData.CardType = source.UserAuthData.CardType;

								// This write goes into the AuthUserSetting created just above, so
								// it must come after that assignment.
								dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
						    break;
						}
					}
			}

			// With no source counter, dest.AuthCounter is left as it was. The refer-level and
			// refer-group steps below are skipped too, because they sit inside this block.
			if (source.AuthCounter != null)
			{
				// A new counter replaces any existing one, and each of the five lists below is
				// rebuilt from scratch with one new entry per source entry.
				dest.AuthCounter = new V40UserAuth.Parameter.CAuthCounter();
					dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
					dest.AuthCounter.UserType = source.AuthCounter.UserType;
					int idx = 0;

					dest.AuthCounter.TotalCounterList = new V40UserAuth.Parameter.CTypeCounterCollection();
					for (idx = 0; idx <= source.AuthCounter.TotalCounterList.Count - 1; idx++)
					{
						// A fresh null ref on each iteration forces a new V40 counter per entry. A
						// variable shared across iterations would make ConvertTypeCounter
						// overwrite and re-add the same object.
						DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
						dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[idx], ref refNull2));
					}

					dest.AuthCounter.CopyCounterList = new V40UserAuth.Parameter.CTypeCounterCollection();
					for (idx = 0; idx <= source.AuthCounter.CopyCounterList.Count - 1; idx++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
						dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[idx], ref refNull3));
					}

					dest.AuthCounter.PrintCounterList = new V40UserAuth.Parameter.CTypeCounterCollection();
					for (idx = 0; idx <= source.AuthCounter.PrintCounterList.Count - 1; idx++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
						dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[idx], ref refNull4));
					}

					dest.AuthCounter.ScanFaxCounterList = new V40UserAuth.Parameter.CTypeCounterCollection();
					for (idx = 0; idx <= source.AuthCounter.ScanFaxCounterList.Count - 1; idx++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
						dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[idx], ref refNull5));
					}

					dest.AuthCounter.TotalSizeCounterList = new V40UserAuth.Parameter.CSizeCounterCollection();
					for (idx = 0; idx <= source.AuthCounter.TotalSizeCounterList.Count - 1; idx++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
						dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[idx], ref refNull6));
					}

					// Both source.AuthUserSetting and dest.AuthUserSetting must be non-null along
					// the ReferLicence path for these reads and writes.
					dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
					dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

					V40UserAuth.Parameter.CUserReferLicenceGroup referLicenceGroup = default(V40UserAuth.Parameter.CUserReferLicenceGroup);
					// Appends twenty groups numbered "1" to "20", each with only ReferGroupNo set.
					// AuthUserSetting was replaced earlier in this call, so converting into the
					// same dest again does not add a second twenty.
					for (int i = 1; i <= 20; i++)
					{
						referLicenceGroup = new V40UserAuth.Parameter.CUserReferLicenceGroup();
						referLicenceGroup.ReferGroupNo = System.Convert.ToString(i);
						dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(referLicenceGroup);
					}
			}
			// In update mode this replaces the slot's own flag with the V79 flag mapped by
			// GetEditFlag.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
			dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
		return dest;
	}
	// No.15-1 Modify End

	public static V40UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(V79UserAuth.Parameter.CAuthUserSetting source, ref V40UserAuth.Parameter.CAuthUserSetting dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
	{

		// A null dest creates a new settings object, which is returned and also stored in the
		// caller's ref variable.
		if (dest == null)
		{
			dest = new V40UserAuth.Parameter.CAuthUserSetting();
		}

			// source is read without a null check, so a null source throws here.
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

				// The nested TotalPrint, BwPrint, ColorPrint, ColorSend and FunctionLimit objects
				// are written, not created, so both sides must already hold them.
				dest.TotalPrint.Limit = source.TotalPrint.Limit;
				dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
				dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
				dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
				dest.BwPrint.Limit = source.BwPrint.Limit;
				dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
				dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
				dest.ColorPrint.Limit = source.ColorPrint.Limit;
				dest.ColorSend.IsSend = source.ColorSend.IsSend;


				// These plain flag copies are provisional. Print, Scan, PrintSend, Copy and
				// FaxSend are recomputed below from the string fields; only Box,
				// AddressManualInput and ScanToUsb keep their copied values.
				dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
				dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
				dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
				dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
				dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
				dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
				dest.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
				dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;

					//v4.00機能アップコンバートに対応

					//v4.00
					//「２値機能アップコンバート対象外設定内部変数」、グローバル変数になっているので、メソッドに渡す仕様に変更
					if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
					{
						// All five functions follow one rule: "All" gives true, "BlackOnly" gives
						// the value of BulkFunctionConvertBluckOnlyIsTrue, and any other value,
						// null included, gives false. oAppOption is read only on the BlackOnly
						// branch, so a null option throws only when such a value occurs.
						if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
						{
							dest.FunctionLimit.IsEnablePrint = true;
						}
						else
						{
							dest.FunctionLimit.IsEnablePrint = false;
						}
					}
					else if (source.FunctionLimit.EnablePrint2 == "All")
					{
						dest.FunctionLimit.IsEnablePrint = true;
					}
					else
					{
						dest.FunctionLimit.IsEnablePrint = false;
					}

					// Example: EnablePrintSend2 "BlackOnly" with the option false yields false,
					// even if the copied IsEnablePrintSend was true. The comparison is ordinal and
					// case-sensitive.
					if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
					{
						if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
						{
							dest.FunctionLimit.IsEnablePrintSend = true;
						}
						else
						{
							dest.FunctionLimit.IsEnablePrintSend = false;
						}
					}
					else if (source.FunctionLimit.EnablePrintSend2 == "All")
					{
						dest.FunctionLimit.IsEnablePrintSend = true;
					}
					else
					{
						dest.FunctionLimit.IsEnablePrintSend = false;
					}

					if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
					{
						if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
						{
							dest.FunctionLimit.IsEnableCopy = true;
						}
						else
						{
							dest.FunctionLimit.IsEnableCopy = false;
						}
					}
					else if (source.FunctionLimit.EnableCopy2 == "All")
					{
						dest.FunctionLimit.IsEnableCopy = true;
					}
					else
					{
						dest.FunctionLimit.IsEnableCopy = false;
					}

					if (source.FunctionLimit.EnableScan2 == "BlackOnly")
					{
						if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
						{
							dest.FunctionLimit.IsEnableScan = true;
						}
						else
						{
							dest.FunctionLimit.IsEnableScan = false;
						}
					}
					else if (source.FunctionLimit.EnableScan2 == "All")
					{
						dest.FunctionLimit.IsEnableScan = true;
					}
					else
					{
						dest.FunctionLimit.IsEnableScan = false;
					}

					if (source.FunctionLimit.EnableFaxSend2 == "BlackOnly")
					{
						if (oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
						{
							dest.FunctionLimit.IsEnableFaxSend = true;
						}
						else
						{
							dest.FunctionLimit.IsEnableFaxSend = false;
						}
					}
					else if (source.FunctionLimit.EnableFaxSend2 == "All")
					{
						dest.FunctionLimit.IsEnableFaxSend = true;
					}
					else
					{
						dest.FunctionLimit.IsEnableFaxSend = false;
					}
					//v4.00
					dest.ColorSend.IsSend = true;
					// Together with the line above, these overwrite the copied ColorSend,
					// ColorPrint and BwPrint values. The V40 result therefore always has all three
					// set to true, whatever the source held.
					dest.ColorPrint.IsPrint = true;
					dest.BwPrint.IsPrint = true;

				// The four box-number limit fields are copied unchanged.
				dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
				dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
				dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
				dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
		return dest;
	}
	/// <summary>
	/// Copies counter type and count. A null dest creates the target, which the caller also
	/// receives through the ref; source must be non-null.
	/// </summary>
	public static V40UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V79UserAuth.Parameter.CTypeCounter source, ref V40UserAuth.Parameter.CTypeCounter dest)
	{
		if (dest == null)
		{
			dest = new V40UserAuth.Parameter.CTypeCounter();
		}

			dest.CounterType = source.CounterType;
			dest.Count = source.Count;
		return dest;
	}

	public static V40UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V79UserAuth.Parameter.CSizeCounter source, ref V40UserAuth.Parameter.CSizeCounter dest)
	{
		if (dest == null)
		{
			dest = new V40UserAuth.Parameter.CSizeCounter();
		}

			// Follows the same pattern as ConvertTypeCounter, for size-keyed counters.
			dest.SizeCode = source.SizeCode;
			dest.Count = source.Count;
		return dest;
	}

}
}
