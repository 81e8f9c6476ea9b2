// Written from the V79toV52 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV52.UserAuth
{
    using static DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV52.Common.CCommon;
    using static DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;

	/// <summary>
	/// Converts V7.19 track records, with their settings and counters, into V5.2 objects. It either
	/// builds a new collection or overwrites free slots of an existing one.
	/// </summary>
	public class CTrack
	{
		/// <summary>
		/// Builds a fresh V5.2 collection with one converted entry per source item, in source
		/// order. Each entry gets a new destination object because dest is passed as null.
		/// </summary>
		public static DataObjectV52.Device.UserAuth.CTrackInfoCollection CreateCollection(CTrackInfoCollection sourceList, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
		{
			DataObjectV52.Device.UserAuth.CTrackInfoCollection list = new DataObjectV52.Device.UserAuth.CTrackInfoCollection();

			foreach (CTrackInfo item in sourceList)
			{
				// ConvertItem returns null for a null source item, so a null entry in sourceList
				// adds a null to the result rather than being skipped.
				list.Add(ConvertItem(item, null, oAppOption, IsMonochrome));
			}
			return list;
		}

		/// <summary>
		/// Writes converted source tracks over existing destList entries in place and returns how
		/// many it wrote. Slots are destList entries from intStartIndex on whose V5.2 flag is
		/// Deleted or Appended. Sources qualify when their V7.19 flag is Registered, Modified or
		/// Appended. Example: destList flags [Registered, Deleted, Modified, Appended] with
		/// intStartIndex 1 give slots {1, 3}. Sources [Deleted, Appended, Modified, Registered]
		/// fill slot 1 with the Appended source and slot 3 with the Modified one, the Registered
		/// source finds no slot, and 2 is returned.
		/// </summary>
		public static int MoveCollection(CTrackInfoCollection sourceList, ref DataObjectV52.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
		{
			// Holds the destList indices of the free slots in ascending order. index is its
			// length, and moveCounter counts the slots already used.
			int[] aryDeleteIndex = null;
			int index = 0;
			int moveCounter = 0;
			int i = default(int);
			// Nothing is written when intStartIndex is past the last index of destList. In that
			// case the result is 0.
			if (intStartIndex <= (destList.Count - 1))
			{
				for (i = intStartIndex; i <= destList.Count - 1; i++)
				{
					switch (destList[i].EditFlag)
					{
						case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted:
						case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended:
							// Array.Resize creates the array at length 1 when it is null, then
							// reallocates it one element longer for each further slot.
							System.Array.Resize(ref aryDeleteIndex, index + 1);
							aryDeleteIndex[index] = i;
							index = index + 1;
					    break;
					}
				}
				// With no free slot, sourceList is never read and 0 is returned.
				if (index > 0)
				{
					foreach (CTrackInfo item in sourceList)
					{
						switch (item.EditFlag)
						{
							case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
							case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
							case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
								// This break leaves only the switch, not the foreach. Once all
								// slots are used, the remaining sources are still visited but none
								// is written.
								if (moveCounter >= index) break;
								// The existing destList entry is passed as dest, so ConvertItem
								// changes it in place and its return value is not needed. The
								// entry takes the source's mapped edit flag, which replaces the
								// Deleted or Appended flag that marked it as free.
								ConvertItem(item, destList[aryDeleteIndex[moveCounter]], oAppOption, IsMonochrome);
								moveCounter = moveCounter + 1;
						    break;
						}
					}
				}
			}

			return moveCounter;
		}
		/// <summary>
		/// Copies one V7.19 track into dest, or into a new V5.2 object when dest is null, and
		/// returns it. For a null source it returns null without touching dest.
		/// </summary>
		public static DataObjectV52.Device.UserAuth.CTrackInfo ConvertItem(CTrackInfo source, DataObjectV52.Device.UserAuth.CTrackInfo dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
		{
			if (source == null) { return null; }
			if (dest == null) { dest = new DataObjectV52.Device.UserAuth.CTrackInfo(); }
				// A null ref makes ConvertTrackSetting allocate, so dest.TrackSetting is always
				// replaced by a new object instead of updating the one already on dest.
				DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
				dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, oAppOption, IsMonochrome);
				// When the source has no counter block, dest.TrackCounter keeps what it had; for a
				// reused slot those are the old entry's counters.
				if (source.TrackCounter != null)
				{
					// A fresh counter object is built, and each of the five lists is rebuilt from
					// the matching source list element by element, in order. An empty source list
					// yields an empty list.
					dest.TrackCounter = new v4.DataObjectV52.Device.UserAuth.Parameter.CTrackCounter();
						dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
						dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

						int i = 0;

						dest.TrackCounter.TotalCounterList = new DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection();
						for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
							dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
						}

						dest.TrackCounter.CopyCounterList = new DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection();
						for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
							dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
						}

						dest.TrackCounter.PrintCounterList = new DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection();
						for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
							dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
						}

						dest.TrackCounter.ScanFaxCounterList = new DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection();
						for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
							dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
						}

						dest.TrackCounter.TotalSizeCounterList = new DataObjectV52.Device.UserAuth.Parameter.CSizeCounterCollection();
						for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
							dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
						}


				}
				// The destination carries the source's mapped flag. A flag outside the seven
				// mapped ones becomes the V5.2 enum default.
				dest.EditFlag = GetEditFlag(source.EditFlag);
				dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
			return dest;
		}
		/// <summary>
		/// Copies track settings field by field into dest, allocating one when dest is null; that
		/// new object is also handed back through the ref argument. Nested parts such as
		/// TotalPrint, FunctionLimit and BoxNumberLimit are written into objects dest already
		/// holds, so this relies on a new CTrackSetting having created them.
		/// </summary>
		public static DataObjectV52.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(CTrackSetting source, ref DataObjectV52.Device.UserAuth.Parameter.CTrackSetting dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
		{
			if (dest == null) { dest = new DataObjectV52.Device.UserAuth.Parameter.CTrackSetting(); }
				dest.TrackID = source.TrackID;
				dest.TrackType = source.TrackType;
				dest.TrackName = source.TrackName;
				dest.TrackInfo = source.TrackInfo;
				dest.EnableTrackPassword = source.EnableTrackPassword;
				dest.TrackPassword = source.TrackPassword;

				dest.AccountStop = source.AccountStop;

					// The TotalPrint, BwPrint and ColorPrint limits and flags are copied
					// unchanged. Only the three function-limit strings below can be altered.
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


					dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
					dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
					dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
					dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
					dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
					dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
					dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
					// カラーアプリ未対応環境の場合、"All"は"BlackOnly"に変換する
					// （カラーアプリ未対応のMy Settingを"All"に変えて無理やりインポートしてきた場合など、異常データに対するガードも兼ねる）
					if (IsMonochrome && (!oAppOption.BulkFunctionConvertTrueIsColor))
					{
						// In this branch only the exact value "All" is changed; every other value,
						// including null, passes through. Example: with IsMonochrome true and the
						// color option off, EnableCopy2 "All" becomes "BlackOnly", while "Off"
						// stays "Off".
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
						// When the target is not monochrome or the color option is set, all three
						// strings are copied unchanged. This differs from
						// CCommon.ConvertFunctionLimitV719toV52forPrint, which the user converter
						// uses.
						dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
						dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
						dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
					}
					// The scan and fax-send limits are copied as they are in both branches.
					dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
					dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

			return dest;
		}

		/// <summary>
		/// Copies the counter type and count, allocating dest when it is null. The callers here
		/// always pass a null ref, so each call yields a new object.
		/// </summary>
		public static DataObjectV52.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(CTypeCounter source, ref DataObjectV52.Device.UserAuth.Parameter.CTypeCounter dest)
		{
			if (dest == null) { dest = new DataObjectV52.Device.UserAuth.Parameter.CTypeCounter(); }
				dest.CounterType = source.CounterType;
				dest.Count = source.Count;
			return dest;
		}

		/// <summary>
		/// Applies the same pattern to a paper-size counter: the size code and count are copied
		/// into a new or supplied object.
		/// </summary>
		public static DataObjectV52.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(CSizeCounter source, ref DataObjectV52.Device.UserAuth.Parameter.CSizeCounter dest)
		{
			if (dest == null) { dest = new DataObjectV52.Device.UserAuth.Parameter.CSizeCounter(); }
				dest.SizeCode = source.SizeCode;
				dest.Count = source.Count;
			return dest;
		}
	}
}
