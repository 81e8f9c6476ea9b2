// Written from the V79toV50 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV50.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataObjectV50;
    using DRADEVIO.bt.psa.v4.DataObjectV719;
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV50.Common;

	/// <summary>
	/// Converts V719 track records, with their settings and counters, into V50 objects.
	/// CreateCollection builds a new list and MoveCollection fills existing dest entries; both go
	/// through ConvertItem, which calls ConvertTrackSetting, ConvertTypeCounter and
	/// ConvertSizeCounter. IsMonochrome and oAppOption only matter in ConvertTrackSetting.
	/// </summary>
	public class CTrack
	{

#region Shared Method

		/// <summary>
		/// V74→V50変換メソッド（全件）
		/// </summary>
		/// <param name="sourceList">変換元リスト</param>
		/// <returns>変換先リスト</returns>
		public static DataObjectV50.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList, CAppOption oAppOption, bool IsMonochrome)
		{

			// Produces one output per source item, in source order. A null source item gives null
			// from ConvertItem, and that null is what Add receives.
			DataObjectV50.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV50.Device.UserAuth.CTrackInfoCollection();

			foreach (DataObjectV719.Device.UserAuth.CTrackInfo sourceItem in sourceList)
			{

				// Passing null as dest makes ConvertItem create a fresh V50 object for each item.
				destList.Add(ConvertItem(sourceItem, null, oAppOption, IsMonochrome));

			}

			return destList;
		}

		/// <summary>
		/// V74→V50変換メソッド（一部マージ)
		/// </summary>
		/// <param name="sourceList">変換元リスト</param>
		/// <param name="destList">マージ先リスト</param>
		/// <param name="intStartIndex">マージ開始インデックス</param>
		/// <param name="oAppOption">AppOption</param>
		/// <returns>マージ件数</returns>
		public static int MoveCollection(DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV50.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, CAppOption oAppOption, bool IsMonochrome)
		{

			// MarginIndexArray collects the dest indexes of Appended entries and add counts them.
			// mergeCount counts the slots written and is also the return value.
			int[] MarginIndexArray = null;
			int add = 0;
			int i = 0;
			int mergeCount = 0;

				// A start index past the last dest entry skips all work and returns 0. With 3
				// entries, a start of 3 scans nothing.
				if (intStartIndex <= destList.Count - 1)
				{
					for (i = intStartIndex; i <= destList.Count - 1; i++)
					{
						// Only Appended dest entries are taken as slots. For example, flags
						// [Registered, Appended, Appended] from start 1 give MarginIndexArray {1,
						// 2} and add 2.
						switch (destList[i].EditFlag)
						{
							case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended:
								// Array.Resize on a null array creates one of the given length, so
								// the array grows by one element per Appended entry.
								System.Array.Resize(ref MarginIndexArray, add + 1);
								MarginIndexArray[add] = i;
								add += 1;
						    break;
						}
					}
					if (add > 0)
					{
						// Source entries flagged Registered, Modified or Deleted fill the slots in
						// source order. Entries with any other flag, such as Appended, are
						// skipped.
						foreach (DataObjectV719.Device.UserAuth.CTrackInfo sourceItem in sourceList)
						{
							switch (sourceItem.EditFlag)
							{
								case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
								case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
								case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
									// This break leaves the switch, not the foreach, so once all
									// slots are filled the loop still runs but writes nothing.
									// With 2 slots and 3 qualifying sources, the third is ignored
									// and 2 is returned.
									if (mergeCount >= add) break;
									// ConvertItem writes into the existing dest object and
									// replaces its EditFlag with the source's converted flag, so
									// the slot no longer reads as Appended.
									ConvertItem(sourceItem, destList[MarginIndexArray[mergeCount]], oAppOption, IsMonochrome);
									mergeCount += 1;
							    break;
							}
						}
					}
				}
			return mergeCount;
		}

		/// <summary>
		/// V74→V50変換メソッド（１件）
		/// </summary>
		/// <param name="source">変換元インスタンス</param>
		/// <param name="dest">変換先インスタンス</param>
		/// <returns>変換後インスタンス</returns>
		public static DataObjectV50.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV719.Device.UserAuth.CTrackInfo source, DataObjectV50.Device.UserAuth.CTrackInfo dest, CAppOption oAppOption, bool IsMonochrome)
		{

			// A null source gives null and leaves any passed dest unchanged.
			if (source == null)
			{
				return null;
			}

			if (dest == null)
			{
				dest = new DataObjectV50.Device.UserAuth.CTrackInfo();
			}

				// Passing a null ref makes ConvertTrackSetting build a new CTrackSetting, so a
				// dest passed in from MoveCollection loses its previous setting object.
				// source.TrackSetting is read without a null check and must be set.
				DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
				dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, oAppOption, IsMonochrome);
				// Without a source TrackCounter, dest keeps whatever TrackCounter it already held.
				if (source.TrackCounter != null)
				{
					dest.TrackCounter = new DataObjectV50.Device.UserAuth.Parameter.CTrackCounter();
					dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
					dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
					// count always equals i in these loops and is reset before each list, so every
					// list is copied in source order, element by element.
					int count = 0;

					// Each counter list is recreated empty and filled with new copies. Every
					// source list must be non-null, since its Count is read directly.
					dest.TrackCounter.TotalCounterList = new DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection();
					for (int i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
						dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[count], ref refNull2));
						count += 1;
					}

					count = 0;
					dest.TrackCounter.CopyCounterList = new DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection();
					for (int i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
						dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[count], ref refNull3));
						count += 1;
					}

					count = 0;
					dest.TrackCounter.PrintCounterList = new DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection();
					for (int i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
						dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[count], ref refNull4));
						count += 1;
					}

					count = 0;
					dest.TrackCounter.ScanFaxCounterList = new DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection();
					for (int i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
						dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[count], ref refNull5));
						count += 1;
					}

					count = 0;
					// Size counters go through ConvertSizeCounter, which copies SizeCode and Count
					// instead of CounterType.
					dest.TrackCounter.TotalSizeCounterList = new DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection();
					for (int i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
					{
						DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
						dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[count], ref refNull6));
						count += 1;
					}
				}

				// The flag is set after the content, so the converted source flag overwrites the
				// flag of a reused dest object.
				dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

				dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

			return dest;

		}

		/// <summary>
		/// V74→V50変換（TrackSetting）
		/// </summary>
		/// <param name="source">変換元インスタンス</param>
		/// <param name="dest">変換先インスタンス</param>
		/// <returns>変換後インスタンス</returns>
		public static DataObjectV50.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV719.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV50.Device.UserAuth.Parameter.CTrackSetting dest, CAppOption oAppOption, bool IsMonochrome)
		{

			// Only the outer object is created here. TotalPrint, BwPrint, ColorPrint, ColorSend,
			// BoxNumberLimit and FunctionLimit are written into directly, so the V50 setting must
			// already hold them and the source must have each of them.
			if (dest == null)
			{
				dest = new DataObjectV50.Device.UserAuth.Parameter.CTrackSetting();
			}

				dest.TrackID = source.TrackID;
				dest.TrackType = source.TrackType;
				dest.TrackName = source.TrackName;
				dest.TrackInfo = source.TrackInfo;
				dest.EnableTrackPassword = source.EnableTrackPassword;
				dest.TrackPassword = source.TrackPassword;
				dest.AccountStop = source.AccountStop;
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
					//V2_217
					dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
					dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
					dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
					dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
					//V2_86
					dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
					//V2_193Sp1
					dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
					dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
					// Copy, print and print-send limits are narrowed only when the device is
					// monochrome and BulkFunctionConvertTrueIsColor is false. Then the exact
					// string "All" becomes "BlackOnly" and every other value is copied. In all
					// other cases the three values are copied unchanged.
					if (IsMonochrome && oAppOption.BulkFunctionConvertTrueIsColor == false)
					{
						// For example, with IsMonochrome true and the option false, "All" gives
						// "BlackOnly" while "Off" stays "Off". The comparison is ordinal, so "all"
						// is not matched.
						if (source.FunctionLimit.EnableCopy2 == "All")
						{
							dest.FunctionLimit.EnableCopy2 = "BlackOnly"; //V60  BlackOnly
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
						dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2; //IM12103 #45 V2_193Sp1
					}
					// Scan and fax-send limits are copied as they are under either branch.
					dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
					dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

			return dest;

		}


		/// <summary>
		/// V74→V50変換メソッド（CTypeCounter)
		/// </summary>
		/// <param name="source">変換元インスタンス</param>
		/// <param name="dest">変換先インスタンス</param>
		/// <returns>変換後インスタンス</returns>
		public static DataObjectV50.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV50.Device.UserAuth.Parameter.CTypeCounter dest)
		{

			// Callers in this class always pass a null ref, so each call returns a new counter. A
			// non-null dest would be overwritten and returned instead.
			if (dest == null)
			{
				dest = new DataObjectV50.Device.UserAuth.Parameter.CTypeCounter();
			}

				dest.CounterType = source.CounterType;
				dest.Count = source.Count;

			return dest;

		}

		/// <summary>
		/// V74→V50変換メソッド（CSizeCounter)
		/// </summary>
		/// <param name="source">変換元インスタンス</param>
		/// <param name="dest">変換先インスタンス</param>
		/// <returns>変換後インスタンス</returns>
		public static DataObjectV50.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV50.Device.UserAuth.Parameter.CSizeCounter dest)
		{

			// Follows the same pattern as ConvertTypeCounter, copying the size code and its count.
			if (dest == null)
			{
				dest = new DataObjectV50.Device.UserAuth.Parameter.CSizeCounter();
			}

				dest.SizeCode = source.SizeCode;
				dest.Count = source.Count;

			return dest;

		}


#endregion

	}
}
