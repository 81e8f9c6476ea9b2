
/*
 * Converts V79 user authentication records into V34 ones. CreateCollection builds a fresh V34 list
 * with one converted item per source item. MoveCollection instead writes converted source items
 * into existing destination items flagged Modified or Appended, pairing them in order. Both go
 * through ConvertItem. ConvertItem always builds a new AuthUserSetting via ConvertAuthUserSetting,
 * copies card data only for card authentication, and rebuilds the counter lists with
 * ConvertTypeCounter and ConvertSizeCounter. ConvertAuthUserSetting turns the V79 string-valued
 * function limits into V34 booleans, using the application option to decide whether black-only
 * counts as enabled.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV34.UserAuth
{
    using DRADEVIO.bt.psa.v2;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
    using Plugin = DRADEVIO.bt.psa.v2.Plugin;


	/// <summary>
	/// Holds only static methods and no fields, so no state is shared between calls and the
	/// conversions can be called in any order.
	/// </summary>
	public class CUser
	{

#region  利用者情報リストの生成 

		/// <summary>
		/// 指定されたユーザー認証管理情報を元にユーザー認証管理情報コレクションを生成します。
		/// </summary>
		/// <returns>ユーザー認証管理情報コレクション</returns>
		/// <remarks></remarks>
		public static DataObjectV34.Device.UserAuth.CUserInfoCollection CreateCollection(DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
		{

			// Items are added to the result one for one, in the same order as sourceList; an empty
			// source gives an empty collection.
			DataObjectV34.Device.UserAuth.CUserInfoCollection destinationList = new DataObjectV34.Device.UserAuth.CUserInfoCollection();
			//copy each item
			foreach (CUserInfo sourceItem in sourceList)
			{
				// Passing null as dest makes ConvertItem create a new V34 item for each source
				// item.
				destinationList.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo)sourceItem, null, oAppOption));
			}

			return destinationList;

		}

		/// <summary>
		/// ユーザー認証管理情報(コレクション)移送を行います。
		/// </summary>
		/// <param name="sourceList">移送元</param>
		/// <param name="destList">移送先</param>
		/// <param name="intStartIndex">開始するインデックス番号</param>
		/// <returns>追加した項目数</returns><remarks></remarks>
		public static int MoveCollection(DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV34.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
		{

			// Indexes into destList of the items that may receive converted data, grown by one
			// element per find; it stays null when none is found.
			int[] intNewAuthNo = null;
			// Number of slots found so far, which is also the next free position in intNewAuthNo.
			int intNewAuthNoCounter = 0;
			// Counts source items written so far; it also indexes the next slot in intNewAuthNo
			// and is the value returned.
			int intSetSourceItem = 0;

			//新規・変更項目を取得する
			if (intStartIndex <= destList.Count - 1)
			{
				// This runs only when intStartIndex lies inside destList; for example, a start of
				// 5 on a list of 5 items skips all work and returns 0.
				int i = default(int);
					for (i = intStartIndex; i <= destList.Count - 1; i++)
					{
						// Only Modified and Appended destination items become slots, collected in
						// ascending index order from intStartIndex to the end.
						switch (destList[i].EditFlag)
						{
							case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified:
							case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended:
								System.Array.Resize(ref intNewAuthNo, intNewAuthNoCounter + 1);
								intNewAuthNo[intNewAuthNoCounter] = i;
								intNewAuthNoCounter += 1;
						    break;
						}
					}

				if (intNewAuthNoCounter > 0)
				{
					//新規・変更項目を移送
					foreach (CUserInfo sourceItem in sourceList)
					{
							// Source items flagged Changed, Registered or Appended fill the slots
							// in order. For example, take slots at dest indexes 2 and 4 and source
							// flags Changed, Deleted, Registered, Appended. Then dest[2] gets the
							// Changed item and dest[4] gets the Registered item. The Appended item
							// finds no slot, and 2 is returned.
							switch (sourceItem.EditFlag)
							{
								case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Changed:
								case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
								case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
									// This break leaves only the switch, so the foreach still
									// walks the remaining source items but writes nothing once
									// every slot is used; slots left over when the source runs
									// short keep their contents.
									if (intSetSourceItem >= intNewAuthNoCounter) break;
									// ConvertItem fills the existing destination object in place,
									// so its return value is not needed here.
									ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo)sourceItem, destList[intNewAuthNo[intSetSourceItem]], oAppOption);
									intSetSourceItem += 1;
								    break;
								default:
									//do nothing.
							    break;
							}
					}
				}
			}

			// Returns the number of destination items overwritten, which is at most the number of
			// slots found.
			return intSetSourceItem;

		}


		/// <summary>
		/// ユーザー認証管理情報を変換します。
		/// </summary>
		public static DataObjectV34.Device.UserAuth.CUserInfo ConvertItem(DataObjectV79.Device.UserAuth.CUserInfo source, DataObjectV34.Device.UserAuth.CUserInfo dest, Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
		{

			//The source is null, then return null
			if (source == null)
			{
				// A null source yields null and leaves dest untouched.
				return null;
			}

			//Create new  instance
			if (dest == null)
			{
				// With no destination given, a new V34 item is created and returned; otherwise the
				// given item is updated in place and returned.
				dest = new DataObjectV34.Device.UserAuth.CUserInfo();
			}


				// Passing a null reference makes ConvertAuthUserSetting build a new setting
				// object, so dest.AuthUserSetting is replaced rather than updated, even for an
				// existing dest. This must come before the card data and refer-level copies below,
				// which write into that new object.
				DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
				dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption);

				if (source.UserAuthData != null)
				{
						// User auth data is copied only when the method is exactly "CardAuth"
						// (case-sensitive string equality); any other method, or null, leaves
						// dest.UserAuthData as it was.
						if (source.UserAuthData.DeviceAuthMethod == "CardAuth")
						{
							dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
							dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
							dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
							dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
							dest.UserAuthData.CardType = source.UserAuthData.CardType;
							// Card auth data is read from the source's AuthUserSetting and written
							// into the new destination setting built above.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
						}
				}

				// With no source counter, dest.AuthCounter is kept as it was. Otherwise a new
				// counter object replaces it, and each of the five counter lists is rebuilt from
				// empty with one converted entry per source entry.
				if (source.AuthCounter != null)
				{
					dest.AuthCounter = new DataObjectV34.Device.UserAuth.Parameter.CAuthCounter();
						dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
						dest.AuthCounter.UserType = source.AuthCounter.UserType;
						int i = 0;
						dest.AuthCounter.TotalCounterList = new DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection();
						for (i = 0; i <= source.AuthCounter.TotalCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
							dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[i], ref refNull2));
						}
						dest.AuthCounter.CopyCounterList = new DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection();
						for (i = 0; i <= source.AuthCounter.CopyCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
							dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[i], ref refNull3));
						}
						dest.AuthCounter.PrintCounterList = new DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection();
						for (i = 0; i <= source.AuthCounter.PrintCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
							dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[i], ref refNull4));
						}
						dest.AuthCounter.ScanFaxCounterList = new DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection();
						for (i = 0; i <= source.AuthCounter.ScanFaxCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
							dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[i], ref refNull5));
						}

						dest.AuthCounter.TotalSizeCounterList = new DataObjectV34.Device.UserAuth.Parameter.CSizeCounterCollection();
						for (i = 0; i <= source.AuthCounter.TotalSizeCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
							dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[i], ref refNull6));
						}

						// The refer-level settings are copied only inside the counter branch, so
						// they keep the destination's values when the source has no AuthCounter.
						dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
						dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

						int intGroupNo = default(int);
						// Adds twenty refer licence groups numbered "1" through "20" as strings to
						// the existing list, which is not cleared first; no group data is read
						// from the source.
						for (intGroupNo = 1; intGroupNo <= 20; intGroupNo++)
						{
							DataObjectV34.Device.UserAuth.Parameter.CUserReferLicenceGroup convertReferLicenceGroup = new DataObjectV34.Device.UserAuth.Parameter.CUserReferLicenceGroup();
							convertReferLicenceGroup.ReferGroupNo = intGroupNo.ToString();
							dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(convertReferLicenceGroup);
						}
				}


				// The edit flag is mapped to the V34 enum by Common.CCommon.GetEditFlag.
				dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
				dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


			return dest;

		}

		/// <summary>
		/// ユーザー認証管理情報(利用者情報)の変換です。
		/// </summary>
		/// <param name="source">移送元</param>
		/// <param name="dest">移送先</param>
		/// <remarks></remarks>
		public static DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting dest, Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
		{

			// When the caller passes a null reference, the new object is also stored back into the
			// caller's variable through ref.
			if (dest == null)
			{
				dest = new DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting();
			}

				// Plain field copies of identity, password and track data; source and its nested
				// limit objects must be non-null.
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

					// The nested limit objects on dest are written into, not replaced, so they
					// must already exist on the destination setting.
					dest.TotalPrint.Limit = source.TotalPrint.Limit;
					dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
					dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
					dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
					dest.BwPrint.Limit = source.BwPrint.Limit;
					dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
					dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
					dest.ColorPrint.Limit = source.ColorPrint.Limit;
					dest.ColorSend.IsSend = source.ColorSend.IsSend;
					// These FunctionLimit booleans are copied first, but Print, PrintSend, Copy,
					// Scan and FaxSend are overwritten just below from the string-valued fields;
					// only Box, AddressManualInput and ScanToUsb keep the copied values.
					dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
					dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
					dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
					dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
					dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
					dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
					dest.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput;
					dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
					// Each string limit maps to a boolean. "All" gives true, "BlackOnly" gives
					// true only when oAppOption.BulkFunctionConvertBluckOnlyIsTrue is set, and any
					// other value, including null, gives false. For example, EnablePrint2 =
					// "BlackOnly" with the option off sets IsEnablePrint to false.
					if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
					{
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

					// Print send uses the same three-way mapping as print.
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

					// Copy uses the same three-way mapping.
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

					// Scan uses the same three-way mapping.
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

					// Fax send uses the same mapping; oAppOption is read only in the "BlackOnly"
					// branches, so it must be non-null whenever any of these fields holds that
					// value.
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

					// Colour send and both print permissions are forced to true here, overriding
					// the values copied from the source above.
					dest.ColorSend.IsSend = true;
					dest.ColorPrint.IsPrint = true;
					dest.BwPrint.IsPrint = true;

					// Box limits are copied field by field and do not depend on the function limit
					// strings.
					dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
					dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
					dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
					dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

			return dest;

		}

		/// <summary>
		/// 機能別回数情報の変換です。
		/// </summary>
		/// <param name="source">移送元</param>
		/// <param name="dest">移送先</param>
		/// <remarks></remarks>
		public static DataObjectV34.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV79.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV34.Device.UserAuth.Parameter.CTypeCounter dest)
		{
			// A new counter is created only when the caller passes a null reference, and it is
			// handed back both through ref and as the return value; source must be non-null.
			if (dest == null)
			{
				dest = new DataObjectV34.Device.UserAuth.Parameter.CTypeCounter();
			}
				dest.CounterType = source.CounterType;
				dest.Count = source.Count;
			return dest;

		}

		/// <summary>
		/// 用紙サイズ別回数情報の変換です。
		/// </summary>
		/// <param name="source">移送元</param>
		/// <param name="dest">移送先</param>
		/// <remarks></remarks>
		public static DataObjectV34.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV79.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV34.Device.UserAuth.Parameter.CSizeCounter dest)
		{
			// Same pattern as ConvertTypeCounter, copying the size code and count of a paper-size
			// counter.
			if (dest == null)
			{
				dest = new DataObjectV34.Device.UserAuth.Parameter.CSizeCounter();
			}
				dest.SizeCode = source.SizeCode;
				dest.Count = source.Count;
			return dest;
		}

#endregion

	}

}
