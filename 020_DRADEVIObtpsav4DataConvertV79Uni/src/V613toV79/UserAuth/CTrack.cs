/*
 * Converts track records from the V613 user-auth data objects into V79 objects, either into a new
 * collection or into existing entries of a V79 collection. Both collection methods hand each
 * record to ConvertItem. ConvertItem fills a fresh setting through ConvertTrackSetting, rebuilds
 * each counter list through ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag
 * through CCommon. The IsMonochrome flag travels down to ConvertTrackSetting, where it changes
 * three function-limit values.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V613toV79.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V613toV79.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

	/// <summary>
	/// Holds only static methods and no fields, so its methods keep no state between calls and can
	/// be called in any order.
	/// </summary>
	public class CTrack
	{

		/// <summary>
		/// Builds a new V79 collection with one converted entry per source item, in source order. A
		/// null source item yields a null entry, because ConvertItem returns null for it, and an
		/// empty source gives an empty collection.
		/// </summary>
		public static CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
		{
			CTrackInfoCollection colList = new CTrackInfoCollection();
			foreach (DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo source in sourceList)
			{
				colList.Add(ConvertItem(source, null, IsMonochrome));
			}
			return colList;
		}

		/// <summary>
		/// Writes converted source items over selected existing entries of destList instead of
		/// adding new ones, and returns how many entries were overwritten. If intStartIndex is past
		/// the last entry, nothing is written and 0 is returned.
		/// </summary>
		public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
		{
			int[] arrDestIndex = null;
			int arrCount = 0;
			int intCount = 0;
				if (intStartIndex <= ((destList.Count) - 1))
				{
					// Collects, in ascending order, the indices from intStartIndex onward whose
					// V79 flag is Modified or Deleted. Only these entries can be overwritten.
					for (int i = intStartIndex; i <= ((destList.Count) - 1); i++)
					{
						switch (destList[i].EditFlag)
						{
							case CEnumDefine.EEditFlag.Modified:
							case CEnumDefine.EEditFlag.Deleted:
								// Array.Resize on a null array allocates a new one, so the first
								// match creates the index array with one slot, and each later
								// match adds one more.
								System.Array.Resize(ref arrDestIndex, arrCount + 1);
								arrDestIndex[arrCount] = i;
								arrCount += 1;
						    break;
						}
					}
					// Each qualifying source item takes the next collected slot in order; items
					// beyond the collected slots are not written.
					if (arrCount > 0)
					{
						// Example: with slots at indices 2 and 4, if the first, third and fourth
						// sources qualify and the second does not, the first goes into index 2,
						// the third into index 4, and the loop stops at the fourth, returning 2.
						foreach (DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo source in sourceList)
						{
							if (intCount >= arrCount)
							{
								break;
							}
							switch (source.EditFlag)
							{
								// The case labels are V79 members cast to the V613 enum, so a
								// source matches when its flag has the same underlying number as
								// V79 NotRegistered, Appended or Registered.
								case (DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag)CEnumDefine.EEditFlag.NotRegistered:
								case (DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag)CEnumDefine.EEditFlag.Appended:
								case (DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag)CEnumDefine.EEditFlag.Registered:
									// The converted values are written into the existing
									// destination object in place. The return value is not needed,
									// because ConvertItem returns that same object.
									ConvertItem(source, destList[arrDestIndex[intCount]], IsMonochrome);
									intCount += 1;
							    break;
							}
						}
					}
				}
			// Counts only overwritten entries, so it is never more than the number of collected
			// slots.
			return intCount;
		}

		/// <summary>
		/// Fills dest from source, creating a new V79 item when dest is null, and returns it. A
		/// null source returns null without touching dest.
		/// </summary>
		public static CTrackInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo source, CTrackInfo dest, bool IsMonochrome)
		{

			if (source == null)
			{
				return null;
			}
			if (dest == null)
			{
				dest = new CTrackInfo();
			}

				// Passing a null reference makes ConvertTrackSetting create a new setting, so
				// dest.TrackSetting is always replaced rather than updated in place, even when
				// dest is reused.
				DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
				dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome); //Trackê›íË
				// When source has no counter, dest keeps whatever TrackCounter it already had,
				// which for a reused entry is its old counter.
				if (source.TrackCounter != null)
				{
					dest.TrackCounter = new CTrackCounter(); //í òIÉJÉEÉìÉ^
						dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
						dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
						int intIndex = 0;
						// Each counter list is replaced by a new collection and refilled with one
						// converted entry per source entry, in order. The source lists are read
						// without null checks, so a present source counter must carry all five
						// lists.
						dest.TrackCounter.TotalCounterList = new CTypeCounterCollection();
						for (intIndex = 0; intIndex <= ((source.TrackCounter.TotalCounterList.Count) - 1); intIndex++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
							dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[intIndex], ref refNull2));
						}
						dest.TrackCounter.CopyCounterList = new CTypeCounterCollection();
						for (intIndex = 0; intIndex <= ((source.TrackCounter.CopyCounterList.Count) - 1); intIndex++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
							dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[intIndex], ref refNull3));
						}
						dest.TrackCounter.PrintCounterList = new CTypeCounterCollection();
						for (intIndex = 0; intIndex <= ((source.TrackCounter.PrintCounterList.Count) - 1); intIndex++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
							dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[intIndex], ref refNull4));
						}
						dest.TrackCounter.ScanFaxCounterList = new CTypeCounterCollection();
						for (intIndex = 0; intIndex <= ((source.TrackCounter.ScanFaxCounterList.Count) - 1); intIndex++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
							dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intIndex], ref refNull5));
						}
						dest.TrackCounter.TotalSizeCounterList = new CSizeCounterCollection();
						for (intIndex = 0; intIndex <= ((source.TrackCounter.TotalSizeCounterList.Count) - 1); intIndex++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
							dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intIndex], ref refNull6));
						}
				}
				// The flag is mapped by member name through CCommon, and a value matching no case
				// becomes the zero value of the V79 enum.
				dest.EditFlag = CCommon.GetEditFlag(source.EditFlag); //EditFlag
				dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

			return dest;

		}

		/// <summary>
		/// Copies every setting field from source, creating dest when the reference is null. In
		/// that case the caller's variable then points at the new object. source is dereferenced
		/// without a null check.
		/// </summary>
		public static CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTrackSetting source, ref CTrackSetting dest, bool IsMonochrome)
		{

			if (dest == null)
			{
				dest = new CTrackSetting();
			}

				dest.TrackID = source.TrackID; //í òID
				dest.TrackType = source.TrackType; //í òî^ÉC
				dest.TrackName = source.TrackName; //í òñº
				dest.TrackInfo = source.TrackInfo; //í òèÓïÒ
				dest.EnableTrackPassword = source.EnableTrackPassword; //PW
				dest.TrackPassword = source.TrackPassword; //PW
				dest.AccountStop = source.AccountStop; //AccountStop
					// The nested limit objects are written into, not replaced, so dest, including
					// a newly created one, must already hold TotalPrint, BwPrint, ColorPrint,
					// ColorSend, BoxNumberLimit and FunctionLimit instances.
					dest.TotalPrint.Limit = source.TotalPrint.Limit;
					dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
					dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
					dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
					dest.BwPrint.Limit = source.BwPrint.Limit;
					dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
					dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
					dest.ColorPrint.Limit = source.ColorPrint.Limit;
				dest.ColorSend.IsSend = source.ColorSend.IsSend;
				//í ílÉ{ÉbÉNÉXÉiÉìÉo
					dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
					dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
					dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
					dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
				//Function
					dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
					dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
					dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
					dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
					// On a monochrome device, BlackOnly in the copy, print and print-send limits
					// is rewritten to All. Any other value, and every value on a colour device, is
					// copied unchanged. Example: with IsMonochrome true, an EnableCopy2 of
					// BlackOnly becomes All, while any other EnablePrint2 value passes through as
					// is.
					if (!IsMonochrome)
					{
						dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
						dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
						dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
					}
					else
					{
						if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
						{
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
					// Scan and fax-send limits are copied unchanged whatever IsMonochrome is.
					dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
					dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
			return dest;

		}

		/// <summary>
		/// Copies the counter type and count. A null dest reference is replaced by a new counter,
		/// which the caller's variable then also holds.
		/// </summary>
		public static CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
		{

			if (dest == null)
			{
				dest = new CTypeCounter();
			}

				dest.CounterType = source.CounterType; //ÉJÉEÉìÉ^î•ó
				dest.Count = source.Count; //âÒêî
			return dest;

		}
		/// <summary>
		/// Follows the same pattern as ConvertTypeCounter, but copies the size code instead of the
		/// counter type.
		/// </summary>
		public static CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
		{

			if (dest == null)
			{
				dest = new CSizeCounter();
			}

				dest.SizeCode = source.SizeCode; //ÉJÉEÉìÉ^î•ó
				dest.Count = source.Count; //âÒêî
			return dest;

		}
	}
}
