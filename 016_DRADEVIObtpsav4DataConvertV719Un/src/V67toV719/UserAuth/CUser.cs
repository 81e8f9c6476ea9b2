// Written from the V67toV77 copy of this class in DataConvertV77 (019), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V67toV719.UserAuth
{
    using V67Auth = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth;
    using V71Auth = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using V67Common = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common;
    using V71Common = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

	/// <summary>
	/// Converts V67 user-authentication entries into V7.19 entries, either as a new collection or
	/// by overwriting chosen rows of an existing one. CreateCollection and MoveCollection both hand
	/// each item to ConvertItem. ConvertItem builds the user setting through
	/// ConvertAuthUserSetting, copies card data for card-based entries, and rebuilds the counters
	/// through ConvertTypeCounter and ConvertSizeCounter. IsMonochrome is passed down unchanged and
	/// is read only where ConvertAuthUserSetting maps the three colour-mode function limits.
	/// </summary>
	public class CUser
	{
		/// <summary>
		/// Every source item is converted into a fresh destination object, because ConvertItem
		/// receives null as dest, so the result has the same count and order as sourceList. A null
		/// item in sourceList makes ConvertItem return null, and that null is passed to Add.
		/// </summary>
		public static V71Auth.CUserInfoCollection CreateCollection(V67Auth.CUserInfoCollection sourceList, CAppOption oAppOption, bool IsMonochrome)
		{
			V71Auth.CUserInfoCollection destCollection = new V71Auth.CUserInfoCollection();
			foreach (V67Auth.CUserInfo item in sourceList)
			{
				destCollection.Add(ConvertItem(item, null, oAppOption, IsMonochrome));
			}
			return destCollection;
		}

		/// <summary>
		/// Overwrites existing destination entries instead of adding new ones, and returns how many
		/// were written. The result is 0 when intStartIndex is past destList.Count - 1 or when no
		/// slot qualifies.
		/// </summary>
		public static int MoveCollection(V67Auth.CUserInfoCollection sourceList, ref V71Auth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption, bool IsMonochrome)
		{
			// editIndexes holds the destination positions that may be overwritten and grows by one
			// per match. itemCount is its length. index counts how many slots have been filled so
			// far, and it is also the value returned.
			int[] editIndexes = null;
			int itemCount = 0;
			int index = 0;
			if ((intStartIndex <= (destList.Count - 1)))
			{
				// Rows before intStartIndex are left out of the scan and so are never overwritten.
				for (int i = intStartIndex; i <= (destList.Count - 1); i++)
				{
					switch (destList[i].EditFlag)
					{
						// Only rows whose V7.19 flag has the underlying value 2 or 4 become target
						// slots. The flags are compared as raw numbers of the enum.
						case ((V71Common.CEnumDefine.EEditFlag)(2)):
						case ((V71Common.CEnumDefine.EEditFlag)(4)):
							// Array.Resize on the initial null array creates a one-element array,
							// so no separate allocation is needed before the first match.
							System.Array.Resize(ref editIndexes, itemCount + 1);
							editIndexes[itemCount] = i;
							itemCount += 1;
						    break;
						default:
							//処理なし
					    break;
					}
				}

				// Without any target slot, the source list is not read at all.
				if (itemCount > 0)
				{
					// Example: destList has five rows, intStartIndex is 1, and rows 1 and 3
					// qualify, giving editIndexes [1, 3]. Sources A (flag 0), B (flag 2), C (flag
					// 3) and D (flag 1) are then read. A goes into row 1 and C into row 3, B is
					// ignored, D finds no slot left, and 2 is returned.
					foreach (V67Auth.CUserInfo item in sourceList)
					{
						switch (item.EditFlag)
						{
							// Source items qualify when their V67 flag has the underlying value 0,
							// 1 or 3. Any other value is passed over without using a slot.
							case ((V67Common.CEnumDefine.EEditFlag)(0)):
							case ((V67Common.CEnumDefine.EEditFlag)(1)):
							case ((V67Common.CEnumDefine.EEditFlag)(3)):
								// This break leaves only the switch. Once every slot is filled,
								// the remaining source items are still visited, but none is
								// converted.
								if (index >= itemCount) break;
								// The existing destination object is passed in, so ConvertItem
								// fills it in place and its return value is not needed here.
								ConvertItem(item, destList[editIndexes[index]], oAppOption, IsMonochrome);
								index += 1;
							    break;
							default:
								//何もしない
						    break;
						}

					}

				}
			}
			return index;
		}


		/// <summary>
		/// Returns null for a null source without touching dest. Otherwise it fills dest, or a new
		/// object when dest is null, and returns it; MoveCollection relies on this in-place fill.
		/// </summary>
		public static V71Auth.CUserInfo ConvertItem(V67Auth.CUserInfo source, V71Auth.CUserInfo dest, CAppOption oAppOption, bool IsMonochrome)
		{
			if ((source == null))
			{
				return null;
			}

			if ((dest == null))
			{
				dest = new V71Auth.CUserInfo();
			}

				// Passing a null reference makes ConvertAuthUserSetting allocate a new setting.
				// dest.AuthUserSetting is therefore always replaced rather than updated, even when
				// dest already existed.
				DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting refNull1 = null;
				dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref refNull1, oAppOption, IsMonochrome);
				//.UserDetailSetting(未定義)

				if ((source.UserAuthData != null))
				{
						// Card fields are copied only for the exact, case-sensitive method string
						// "CardAuth". For any other method, the UserAuthData values already on
						// dest are kept.
						if ((source.UserAuthData.DeviceAuthMethod == "CardAuth"))
						{
							dest.UserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod;
							dest.UserAuthData.AuthNo = source.UserAuthData.AuthNo;
							dest.UserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize;
							dest.UserAuthData.AuthData = source.UserAuthData.AuthData;
							dest.UserAuthData.CardType = source.UserAuthData.CardType;
							// CardAuthData is written onto the setting just built by
							// ConvertAuthUserSetting. This copy must come after that call, or the
							// replacement setting would discard it.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData;
						}
				}

				//カウンタ情報の変換
				if ((source.AuthCounter != null))
				{
					// The counter is rebuilt from scratch and each of its five lists is a new
					// collection, so counters previously on dest are dropped. Each list keeps the
					// source order and count.
					dest.AuthCounter = new V71Auth.Parameter.CAuthCounter();
						dest.AuthCounter.AuthNo = source.AuthCounter.AuthNo;
						dest.AuthCounter.UserType = source.AuthCounter.UserType;
						int counterLoop = 0;
						dest.AuthCounter.TotalCounterList = new V71Auth.Parameter.CTypeCounterCollection();
						for (counterLoop = 0; counterLoop <= source.AuthCounter.TotalCounterList.Count - 1; counterLoop++)
						{
							// A new null reference for each entry makes ConvertTypeCounter return
							// a new object, so no counter object is shared between lists or
							// entries.
							DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
							dest.AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[counterLoop], ref refNull2));
						}

						dest.AuthCounter.CopyCounterList = new V71Auth.Parameter.CTypeCounterCollection();
						for (counterLoop = 0; counterLoop <= source.AuthCounter.CopyCounterList.Count - 1; counterLoop++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
							dest.AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[counterLoop], ref refNull3));
						}

						dest.AuthCounter.PrintCounterList = new V71Auth.Parameter.CTypeCounterCollection();
						for (counterLoop = 0; counterLoop <= source.AuthCounter.PrintCounterList.Count - 1; counterLoop++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
							dest.AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[counterLoop], ref refNull4));
						}

						dest.AuthCounter.ScanFaxCounterList = new V71Auth.Parameter.CTypeCounterCollection();
						for (counterLoop = 0; counterLoop <= source.AuthCounter.ScanFaxCounterList.Count - 1; counterLoop++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
							dest.AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[counterLoop], ref refNull5));
						}

						dest.AuthCounter.TotalSizeCounterList = new V71Auth.Parameter.CSizeCounterCollection();
						for (counterLoop = 0; counterLoop <= source.AuthCounter.TotalSizeCounterList.Count - 1; counterLoop++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
							dest.AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[counterLoop], ref refNull6));
						}


					//利用者権限レベルの変換
						dest.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
						// Both refer-level values are copied only when source.AuthCounter is not
						// null, because this code sits inside that check.
						dest.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

						// Appends twenty group entries whose numbers are the strings "1" to "20"
						// and which carry only that number. No group data is taken from the
						// source, and this also happens only when the source has a counter.
						for (int groupCounter = 1; groupCounter <= 20; groupCounter++)
						{
							V71Auth.Parameter.CUserReferLicenceGroup addObj = new V71Auth.Parameter.CUserReferLicenceGroup();
							addObj.ReferGroupNo = groupCounter.ToString();
							dest.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(addObj);
						}
				}

				// EditFlag is translated through the version mapping helper rather than cast,
				// since the V67 and V7.19 flags are separate enum types.
				dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
				// The counter-clear request is carried over as is.
				dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

			return dest;
		}

		/// <summary>
		/// Because dest is passed by ref, a null passed in is replaced by the new object in the
		/// caller's variable as well as in the returned value.
		/// </summary>
		public static V71Auth.Parameter.CAuthUserSetting ConvertAuthUserSetting(V67Auth.Parameter.CAuthUserSetting source, ref V71Auth.Parameter.CAuthUserSetting dest, CAppOption oAppOption, bool IsMonochrome)
		{
			if ((dest == null))
			{
				dest = new V71Auth.Parameter.CAuthUserSetting();
			}
				// The nested TotalPrint, BwPrint, ColorPrint, ColorSend, FunctionLimit and
				// BoxNumberLimit objects are written into, not created, so dest must already carry
				// them.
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

				//トータルプリントリミット
					dest.TotalPrint.Limit = source.TotalPrint.Limit;
					dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

				//白黒プリントリミット
					dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
					dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
					dest.BwPrint.Limit = source.BwPrint.Limit;

				//カラープリントリミット
					dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
					dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
					dest.ColorPrint.Limit = source.ColorPrint.Limit;

				//カラー送信リミット
				dest.ColorSend.IsSend = source.ColorSend.IsSend;

				//機能制限
					dest.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
					dest.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
					dest.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
					dest.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
					dest.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
					dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
					dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
					dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
					dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
					dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
					dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
					dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
					dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
					dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;

					// On colour models, the three colour-mode limits are copied exactly as they
					// are.
					if (!IsMonochrome)
					{
						dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
						dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
						dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
					}
					else
					{
						//白黒の場合
						if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
						{
							// On monochrome models, "BlackOnly" becomes "All". For example, a
							// source EnableCopy2 of "BlackOnly" gives "All", while any other value
							// is copied unchanged. The same rule applies to EnablePrint2 and
							// EnablePrintSend2.
							dest.FunctionLimit.EnableCopy2 = "All";
						}
						else
						{
							dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
						}

						if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
						{
							dest.FunctionLimit.EnablePrint2 = "All";
						}
						else
						{
							dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
						}

						if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
						{
							dest.FunctionLimit.EnablePrintSend2 = "All";
						}
						else
						{
							dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
						}
					}

					// The scan and fax-send limits are copied the same way whatever IsMonochrome
					// is.
					dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
					dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

				//ボックスリミット
					dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
					dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
					dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
					dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

			return dest;
		}

		/// <summary>
		/// Same pattern as ConvertAuthUserSetting: a null dest is replaced through ref by a new
		/// counter, then the type and count are copied.
		/// </summary>
		public static V71Auth.Parameter.CTypeCounter ConvertTypeCounter(V67Auth.Parameter.CTypeCounter source, ref V71Auth.Parameter.CTypeCounter dest)
		{
			if ((dest == null))
			{
				dest = new V71Auth.Parameter.CTypeCounter();
			}
				dest.CounterType = source.CounterType;
				dest.Count = source.Count;
			return dest;
		}

		/// <summary>
		/// Mirrors ConvertTypeCounter for size counters, copying the size code and the count.
		/// </summary>
		public static V71Auth.Parameter.CSizeCounter ConvertSizeCounter(V67Auth.Parameter.CSizeCounter source, ref V71Auth.Parameter.CSizeCounter dest)
		{
			if ((dest == null))
			{
				dest = new V71Auth.Parameter.CSizeCounter();
			}
				dest.SizeCode = source.SizeCode;
				dest.Count = source.Count;
			return dest;
		}

	}

}
