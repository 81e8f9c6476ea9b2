
/*
 * Converts V711 track entries, with their settings and usage counters, into V55 entries.
 * CreateCollection builds a new entry for each source. MoveCollection writes sources into chosen
 * slots of an existing V55 list. Both go through ConvertItem, which delegates to
 * ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter. The app option and monochrome
 * flag passed down change only the copy, print and print-send limits in ConvertTrackSetting.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV55.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth;
    using Parameter = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter;

    public class CTrack
    {

#region Method

		/// <summary>
		/// Every source is converted into a new entry, in order, so the result has as many entries
		/// as sourceList. A null item yields a null entry, because ConvertItem returns null for it.
		/// </summary>
		public static CTrackInfoCollection CreateCollection(DataObjectV711.Device.UserAuth.CTrackInfoCollection sourceList, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
		{
			CTrackInfoCollection dList = new CTrackInfoCollection();

			foreach (DataObjectV711.Device.UserAuth.CTrackInfo item in sourceList)
			{
				dList.Add(ConvertItem(item, null, oAppOption, IsMonochrome));
			}

			return dList;
		}

		/// <summary>
		/// First it collects, from intStartIndex onward, the indices of destList slots whose
		/// EditFlag has underlying value 2 or 4. Then it writes sources whose flag has value 0, 1
		/// or 3 into those slots in order, and returns the number written. For example, slot flags
		/// [2, 0, 4] with start 0 give map [0, 2]; of three qualifying sources, the first two fill
		/// slots 0 and 2, the third is not written and the result is 2. There is no send-mode
		/// filter here.
		/// </summary>
		public static int MoveCollection(DataObjectV711.Device.UserAuth.CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
		{
			int i = default(int);
			int intIndex = default(int);
			int[] intMap = null;
			int intMapCount = 0;
			int intCount = 0;

				// When intStartIndex is past the last index, no slot is collected and 0 is
				// returned.
				if (intStartIndex <= (destList.Count - 1))
				{
					for (i = intStartIndex; i <= destList.Count - 1; i++)
					{
						switch (destList[i].EditFlag)
						{
							case (DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag)2:
							case (DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag)4:
								// intMap grows by one element for each match, so its length equals
								// intMapCount.
								System.Array.Resize(ref intMap, intMapCount + 1);
								intMap[intMapCount] = i;
								intMapCount = intMapCount + 1;

						    break;
						}
					}

					if (intMapCount > 0)
					{
						// 追加された項目を追加する
						foreach (DataObjectV711.Device.UserAuth.CTrackInfo item in sourceList)
						{
							switch (item.EditFlag)
							{
								case 0:
								case (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag)1:
								case (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag)3:
									// This break leaves only the switch. The foreach keeps running
									// over the remaining sources but writes nothing more, because
									// intCount stays equal to intMapCount.
									if (intCount >= intMapCount) break;
									// The slot already holds an object, since its EditFlag was
									// read above, so ConvertItem updates that object in place and
									// the returned reference is not needed.
									ConvertItem(item, destList[intMap[intCount]], oAppOption, IsMonochrome);
									intCount = intCount + 1;
							    break;
							}
						}
					}
				}
			// Returns 0 when intStartIndex is past the end or no slot matched; otherwise at most
			// intMapCount.
			return intCount;
		}

        /// <summary>
        /// 設定項目の項目単位のコンバート
        /// </summary>
		public static CTrackInfo ConvertItem(DataObjectV711.Device.UserAuth.CTrackInfo source, CTrackInfo dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
		{
			int i = default(int);

			// A null source returns null without creating or touching dest.
			if (source == null)
			{
				return null;
			}

			// A new entry created here reaches the caller only through the return value, because
			// dest is not passed by ref.
			if (dest == null)
			{
				dest = new CTrackInfo();
			}

			// TrackSetting is converted with Nothing as its dest, so it is always a new object. A
			// setting already held by a reused dest is replaced, not merged.
				// TrackSetting
				DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
				// source.TrackSetting is read directly by ConvertTrackSetting, so it must be
				// non-null.
				dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, oAppOption, IsMonochrome);

				// TrackCounter
				if (source.TrackCounter != null)
				{
					// Reached only when the source has a counter; otherwise dest.TrackCounter is
					// left as it was, so a reused slot keeps its old counter. When a counter is
					// present, a new one always replaces it.
					dest.TrackCounter = new Parameter.CTrackCounter();
						dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
						dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

						i = 0;
						// TotalCounterList
						dest.TrackCounter.TotalCounterList = new Parameter.CTypeCounterCollection();
						// Each counter list is rebuilt from scratch with one converted element per
						// source element, in the same order. The null ref makes ConvertTypeCounter
						// allocate a new element each time. Every source list must be non-null.
						for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
							dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
						}

						// CopyCounterList
						dest.TrackCounter.CopyCounterList = new Parameter.CTypeCounterCollection();
						for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
							dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
						}

						// PrintCounterList
						dest.TrackCounter.PrintCounterList = new Parameter.CTypeCounterCollection();
						for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
							dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
						}

						// ScanFaxCounterList
						dest.TrackCounter.ScanFaxCounterList = new Parameter.CTypeCounterCollection();
						for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
							dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
						}

						// TotalSizeCounterList
						dest.TrackCounter.TotalSizeCounterList = new Parameter.CSizeCounterCollection();
						// Size counters follow the same pattern, through ConvertSizeCounter.
						for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
							dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
						}

				}

				// Only the Registered, Modified and Appended flags survive; other flags become the
				// V55 enum's zero value.
				dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
				// Copied whether or not the source has a counter.
				dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


			return dest;
		}

        /// <summary>
        /// 設定項目の項目単位のコンバート
        /// </summary>
		public static DataObjectV55.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV711.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV55.Device.UserAuth.Parameter.CTrackSetting dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
		{
			// A null dest is allocated and written back through the ref. The nested TotalPrint,
			// BwPrint, ColorPrint, ColorSend, BoxNumberLimit and FunctionLimit objects are written
			// member by member, never created, so dest must already hold them.
			if (dest == null)
			{
				dest = new Parameter.CTrackSetting();
			}

				dest.TrackID = source.TrackID;
				dest.TrackType = source.TrackType;
				dest.TrackName = source.TrackName;
				dest.TrackInfo = source.TrackInfo;
				dest.EnableTrackPassword = source.EnableTrackPassword;
				dest.TrackPassword = source.TrackPassword;
				dest.AccountStop = source.AccountStop;
				// Limit
					dest.TotalPrint.Limit = source.TotalPrint.Limit;
					dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
					dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
					dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
					dest.BwPrint.Limit = source.BwPrint.Limit;
					dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
					dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
					dest.ColorPrint.Limit = source.ColorPrint.Limit;
					dest.ColorSend.IsSend = source.ColorSend.IsSend;
					dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
					dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
					dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
					dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

				// Function Limit
					dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
					dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
					dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
					dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
					dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
					dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
					dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;

					// The three limits are lowered only for a monochrome target when the option is
					// clear: "All" becomes "BlackOnly" and any other value is kept. For example,
					// EnableCopy2 "All" gives "BlackOnly", and "Off" stays "Off". In every other
					// case the three are copied unchanged.
					if (IsMonochrome && oAppOption.BulkFunctionConvertTrueIsColor == false)
					{
						if (source.FunctionLimit.EnableCopy2 == "All")
						{
							dest.FunctionLimit.EnableCopy2 = "BlackOnly";
						}
						else
						{
							dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
						}
						if (source.FunctionLimit.EnablePrint2 == "All")
						{
							dest.FunctionLimit.EnablePrint2 = "BlackOnly";
						}
						else
						{
							dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
						}
						if (source.FunctionLimit.EnablePrintSend2 == "All")
						{
							dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
						}
						else
						{
							dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
						}
					}
					else
					{
						dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
						dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
						dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
					}

					// Scan and fax-send limits are copied as they stand, whatever the monochrome
					// flag or option.
					dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
					dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

			return dest;
		}

		/// <summary>
		/// 設定項目の項目単位のコンバート
		/// </summary>
		public static Parameter.CTypeCounter ConvertTypeCounter(DataObjectV711.Device.UserAuth.Parameter.CTypeCounter source, ref Parameter.CTypeCounter dest)
		{
			// Allocates when dest is null and copies CounterType and Count. The ref lets a caller
			// keep the new object, and the callers here use the return value.
			if (dest == null)
			{
				dest = new Parameter.CTypeCounter();
			}

				dest.CounterType = source.CounterType;
				dest.Count = source.Count;

			return dest;
		}

		public static Parameter.CSizeCounter ConvertSizeCounter(DataObjectV711.Device.UserAuth.Parameter.CSizeCounter source, ref Parameter.CSizeCounter dest)
		{
			// Same pattern for size counters: allocates when null, then copies SizeCode and Count.
			if (dest == null)
			{
				dest = new Parameter.CSizeCounter();
			}

				dest.SizeCode = source.SizeCode;
				dest.Count = source.Count;

			return dest;
		}
#endregion

    }

}
