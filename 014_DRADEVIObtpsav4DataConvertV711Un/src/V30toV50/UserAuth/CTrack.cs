
/*
 * Converts V30 track records into the V50 model. CreateCollection builds a new V50 collection with
 * one converted entry per source entry. MoveCollection instead reuses existing V50 rows whose edit
 * flag is Deleted or Modified, overwriting them with source records through ConvertItem.
 * ConvertItem fills a track info from its setting, counters and edit flag, and delegates to
 * ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter, each of which fills the object
 * it is given or creates one when it is null.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV50.UserAuth
{
    using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth;

	public class CTrack
	{
		public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection sourceList)
		{
			DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection();
			foreach (DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo source in sourceList)
			{
				// Null is passed as the destination, so each source entry becomes a new V50
				// object; the result keeps source order and length.
				destList.Add(CTrack.ConvertItem(source, null));
			}

			return destList;
		}

		public static int MoveCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection sourceList, ref v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
		{
			// ErrRowIndex starts as null. Array.Resize creates a one-element array on the first
			// reusable row and grows it by one for each further one.
			int[] ErrRowIndex = default(int[]);
			int ErrRow = 0;
			int intSourceRow = 0;
			// Nothing is reused and 0 is returned when intStartIndex is past the last index.
			if (intStartIndex <= destList.Count - 1)
			{
				for (int intIndex = intStartIndex; intIndex <= destList.Count - 1; intIndex++)
				{
					// Rows flagged Deleted or Modified, from intStartIndex on, are collected as
					// reusable slots; rows with other flags are left alone.
					switch (destList[intIndex].EditFlag)
					{
						case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted:
						case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified:
							System.Array.Resize(ref ErrRowIndex, ErrRow + 1);
							ErrRowIndex[ErrRow] = intIndex;
							ErrRow += 1;
					    break;
					}
				}
				if (ErrRow > 0)
				{
					// Source records flagged Appended, OnError or Registered fill the collected
					// slots in order, and other flags are skipped. The break inside the case only
					// leaves the switch, so once every slot is used the loop keeps running without
					// writing. For example, dest flags Registered, Deleted, Modified, Registered
					// with start 0 give slots 1 and 2. Source flags Appended, Deleted, Registered,
					// Appended then put source 0 into row 1 and source 2 into row 2, skip the
					// last, and return 2.
					foreach (DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo source in sourceList)
					{
						switch (source.EditFlag)
						{
							case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended:
							case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError:
							case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered:
								if (intSourceRow >= ErrRow) break;
								// ConvertItem overwrites the existing row object in place, so its
								// return value is not needed here.
								ConvertItem(source, destList[ErrRowIndex[intSourceRow]]);
								intSourceRow += 1;
						    break;
						}
					}
				}
			}

			// Returns the number of rows reused, which is 0 when no slot was found or when
			// intStartIndex lies past the end.
			return intSourceRow;
		}

		public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo dest)
		{
			// A null source gives null without creating or touching dest.
			if (source == null)
			{
				return null;
			}

			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo();
			}

				// Passing a null reference makes ConvertTrackSetting build a new setting, so
				// dest.TrackSetting is replaced even when dest already had one.
				DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
				dest.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, ref refNull1);

				// When the source has no counter, the destination counter is left as it was.
				// Otherwise it is replaced by a new one whose five lists are each rebuilt from the
				// matching source list.
				if (source.TrackCounter != null)
				{
					dest.TrackCounter = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackCounter();
						dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
						dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

						int intLoop = 0;

						dest.TrackCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection();
						for (intLoop = 0; intLoop <= source.TrackCounter.TotalCounterList.Count - 1; intLoop++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
							dest.TrackCounter.TotalCounterList.Add(UserAuth.CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList[intLoop], ref refNull2));
						}

						dest.TrackCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection();
						for (intLoop = 0; intLoop <= source.TrackCounter.CopyCounterList.Count - 1; intLoop++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
							dest.TrackCounter.CopyCounterList.Add(UserAuth.CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList[intLoop], ref refNull3));
						}

						dest.TrackCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection();
						for (intLoop = 0; intLoop <= source.TrackCounter.PrintCounterList.Count - 1; intLoop++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
							dest.TrackCounter.PrintCounterList.Add(UserAuth.CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList[intLoop], ref refNull4));
						}

						dest.TrackCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection();
						for (intLoop = 0; intLoop <= source.TrackCounter.ScanFaxCounterList.Count - 1; intLoop++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
							dest.TrackCounter.ScanFaxCounterList.Add(UserAuth.CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intLoop], ref refNull5));
						}

						dest.TrackCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection();
						for (intLoop = 0; intLoop <= source.TrackCounter.TotalSizeCounterList.Count - 1; intLoop++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
							dest.TrackCounter.TotalSizeCounterList.Add(UserAuth.CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intLoop], ref refNull6));
						}
				}
				// The edit flag is mapped from the V30 enumeration to the V50 one through
				// CCommon.GetEditFlag rather than copied.
				dest.EditFlag = v4.DataConvertV711.UnityToUnity.V30toV50.Common.CCommon.GetEditFlag(source.EditFlag);
				dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

			return dest;
		}

		public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting dest)
		{
			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting();
			}

				dest.TrackID = source.TrackID;
				dest.TrackType = source.TrackType;
				dest.TrackName = source.TrackName;
				dest.TrackInfo = source.TrackInfo;
				dest.EnableTrackPassword = source.EnableTrackPassword;
				dest.TrackPassword = source.TrackPassword;
					// TotalPrint, BwPrint, ColorPrint and ColorSend are written into sub-objects
					// dest already holds, so those sub-objects must exist.
					dest.TotalPrint.Limit = source.TotalPrint.Limit;
					dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
					dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
					dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
					dest.BwPrint.Limit = source.BwPrint.Limit;
					dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
					dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
					dest.ColorPrint.Limit = source.ColorPrint.Limit;
					dest.ColorSend.IsSend = source.ColorSend.IsSend;


					// The three function limits follow the print flags: any colour print
					// permission gives "All", black-and-white only gives "BlackOnly", and neither
					// gives "Off". For instance, ColorPrint false with BwPrint true yields
					// "BlackOnly" for copy, scan and print.
					if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
					{
						dest.FunctionLimit.EnableCopy2 = "All";
						dest.FunctionLimit.EnableScan2 = "All";
						dest.FunctionLimit.EnablePrint2 = "All";
					}
					else if (!source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
					{
						dest.FunctionLimit.EnableCopy2 = "BlackOnly";
						dest.FunctionLimit.EnableScan2 = "BlackOnly";
						dest.FunctionLimit.EnablePrint2 = "BlackOnly";
					}
					else if (source.ColorPrint.IsPrint && !source.BwPrint.IsPrint)
					{
						dest.FunctionLimit.EnableCopy2 = "All";
						dest.FunctionLimit.EnableScan2 = "All";
						dest.FunctionLimit.EnablePrint2 = "All";
					}
					else
					{
						dest.FunctionLimit.EnableCopy2 = "Off";
						dest.FunctionLimit.EnableScan2 = "Off";
						dest.FunctionLimit.EnablePrint2 = "Off";
					}
					// Colour sending maps to "All"; otherwise the fax and print send limits become
					// "BlackOnly", so there is no "Off" case here.
					if (source.ColorSend.IsSend)
					{
						dest.FunctionLimit.EnableFaxSend2 = "All";
						dest.FunctionLimit.EnablePrintSend2 = "All";
					}
					else
					{
						dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
						dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
					}

					// Both custom patterns are switched off whatever the source holds.
					dest.CopyCustomPattern.IsEnable = false;

					dest.ScanCustomPattern.IsEnable = false;

			return dest;
		}

		public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter dest)
		{
			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter();
			}

				// Only the counter type and count are copied, into the given or newly created
				// object.
				dest.CounterType = source.CounterType;
				dest.Count = source.Count;

			return dest;
		}

		public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter dest)
		{
			if (dest == null)
			{
				dest = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter();
			}

				dest.SizeCode = source.SizeCode;
				dest.Count = source.Count;

			return dest;
		}
	}
}
