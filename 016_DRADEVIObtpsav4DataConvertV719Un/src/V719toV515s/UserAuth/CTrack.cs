// Written from the V79toV515s copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV515s.UserAuth
{
    using static DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine;
    using V719toV515sCommon = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV515s.Common;


	/// <summary>
	/// Converts V719 user-auth track records into V515s track objects, either as a new collection
	/// or by writing into items already held in a V515s collection. CreateCollection builds a fresh
	/// collection and MoveCollection updates existing entries; both go through ConvertItem.
	/// ConvertItem uses ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter for the
	/// nested parts. All members are static and keep no state between calls.
	/// </summary>
	public class CTrack
	{

#region  Public Function 

		/// <summary>
		/// Create New TrackInfoCollection (V515s) From V74 TrackInfoCollection
		/// </summary>
		/// <param name="sourceList">V74 TrackInfoCollection</param>
		/// <returns>New TrackInfoCollection (V515s)</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList)
		{

			// The result is always a new collection, filled in the same order as sourceList with
			// one entry per source item, so the two counts match.
			DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CTrackInfoCollection retCollection = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CTrackInfoCollection();

			foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo destMember in sourceList)
			{
				// Passing null as dest makes ConvertItem allocate a fresh V515s item for each
				// source entry. A null source entry yields null, and that null is added as it is.
				retCollection.Add(ConvertItem(destMember, null));
			}

			return retCollection;

		}

		/// <summary>
		/// Initialize Collection Member by V74 Value From Other Collection
		/// </summary>
		/// <param name="sourceList">V74 TrackInfoCollection</param>
		/// <param name="destList">Initialized Collection (return collection)</param>
		/// <param name="intStartIndex">Start Index</param>
		/// <returns>Count of Initialized Object</returns>
		public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
		{

			// Holds the destList positions that will receive converted data. It grows by one slot
			// per match, so it stays null when nothing qualifies.
			int[] intEditTargetIndexArray = null;
			int intEditTargetCounter = 0;
			// Counts the source items written so far. It is also the index of the next target slot
			// and the method's return value.
			int intDestMemberCounter = 0;
			int i = default(int);

				// This block only runs when intStartIndex is not past the last index. Otherwise
				// nothing is changed and 0 is returned.
				if (intStartIndex <= destList.Count - 1)
				{
					// Scans from intStartIndex to the end of destList and records each position
					// whose EditFlag is Modified; other flags are passed over. Example: flags
					// [Modified, other, Modified] give targets {0, 2} when intStartIndex is 0, and
					// {2} when it is 1.
					for (i = intStartIndex; i <= destList.Count - 1; i++)
					{
						switch (destList[i].EditFlag)
						{
							case EEditFlag.Modified:
								// Array.Resize on a null array creates one of the requested
								// length, so the first match needs no separate allocation.
								System.Array.Resize(ref intEditTargetIndexArray, intEditTargetCounter + 1);
								intEditTargetIndexArray[intEditTargetCounter] = i;
								intEditTargetCounter += 1;
						    break;
						}
					}
					// With no Modified target there is nothing to write into, so sourceList is not
					// walked and 0 is returned.
					if (intEditTargetCounter > 0)
					{
						// Source and target items are paired purely by order. The n-th Modified
						// source item is written into the n-th recorded target index, whatever IDs
						// the two items carry.
						foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo destMember in sourceList)
						{
							switch (destMember.EditFlag)
							{
								// The V515s Modified member is cast to the V719 enum type, so the
								// match is on that member's underlying numeric value.
								case (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag)EEditFlag.Modified:
									// Once every target has been used, further Modified source
									// items are ignored. This break leaves only the switch, so the
									// loop keeps running without writing. Example: 2 targets and 3
									// Modified sources return 2, and the third source is not
									// converted.
									if (intDestMemberCounter >= intEditTargetCounter) break;
									// ConvertItem fills the existing V515s item in place, so the
									// object inside destList keeps its identity and the return
									// value is not needed.
									ConvertItem(destMember, destList[intEditTargetIndexArray[intDestMemberCounter]]);
									intDestMemberCounter += 1;
							    break;
							}
						}
					}
				}

			return intDestMemberCounter;

		}

		/// <summary>
		/// Copy Property From V74 Value
		/// </summary>
		/// <param name="source">V74 TrackInfo (Copy From)</param>
		/// <param name="dest">V515s TrackInfo (Copy To)</param>
		/// <returns>V515s TrackInfo (Copy To)</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CTrackInfo dest)
		{

			// A null source returns null without touching dest, even when a dest was supplied.
			if (source == null) { return null; }

			if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CTrackInfo(); }

				//-------------------------------------------------------
				//   V515s based Property Value  from "source"
				//-------------------------------------------------------
				DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
				// Passing a null ref makes ConvertTrackSetting build a new setting object.
				// dest.TrackSetting is therefore replaced, not updated in place, even on a reused
				// dest.
				dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1);
				// When the source has no counter block, dest.TrackCounter is left as it was.
				if (source.TrackCounter != null)
				{
					// A source counter block always gets a new V515s counter object, replacing any
					// counter object a reused dest held.
					dest.TrackCounter = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTrackCounter();
						dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
						dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

						int i = 0;

						// Each counter list is rebuilt as a new collection in source order, with
						// one converted entry per source entry. An empty source list leaves an
						// empty collection, because the loop bound Count - 1 is then -1.
						dest.TrackCounter.TotalCounterList = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection();
						for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
							dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
						}

						dest.TrackCounter.CopyCounterList = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection();
						for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
							dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
						}

						dest.TrackCounter.PrintCounterList = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection();
						for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
							dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
						}

						dest.TrackCounter.ScanFaxCounterList = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection();
						for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
							dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
						}

						// Size counters go through ConvertSizeCounter, which carries SizeCode and
						// Count, while the four type lists above carry CounterType and Count.
						dest.TrackCounter.TotalSizeCounterList = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounterCollection();
						for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
						{
							DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
							dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
						}
				}

				//----------------------------------------------
				//   Other Property
				//----------------------------------------------
				dest.EditFlag = V719toV515sCommon.CCommon.GetEditFlag(source.EditFlag);
				// IsExecuteCounterClear is copied unchanged. EditFlag is translated between the
				// two enum types by the shared helper just above.
				dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


			return dest;

		}

		/// <summary>
		/// Copy Property From V74 Value
		/// </summary>
		/// <param name="source">V74 TrackSetting (Copy From)</param>
		/// <param name="dest">V515s TrackSetting (Copy To)</param>
		/// <returns>V515s TrackSetting (Copy To)</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTrackSetting dest)
		{

			// The target is created only when the caller passes null. Because dest is by ref, the
			// caller's variable then points to the new object as well.
			if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTrackSetting(); }
				//-------------------------------------------------------
				//   V515s based Property Value  from "source"
				//-------------------------------------------------------
				dest.TrackID = source.TrackID;
				dest.TrackType = source.TrackType;
				dest.TrackName = source.TrackName;
				dest.TrackInfo = source.TrackInfo;
				dest.EnableTrackPassword = source.EnableTrackPassword;
				dest.TrackPassword = source.TrackPassword;
					// Limits and flags are copied first. The IsPrint and IsSend values copied in
					// this block are overwritten by the FunctionLimit rules below, so only the
					// Limit, IsLimitOn and LimitValue values copied here are kept.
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

				//----------------------------------------------
				//   Set From Function Limit
				//----------------------------------------------

					//--- Set 1297 Color/B&W Print Flag
					if ("All".Equals(source.FunctionLimit.EnableCopy2) ||  "All".Equals(source.FunctionLimit.EnablePrintSend2) ||  "All".Equals(source.FunctionLimit.EnablePrint2))
					{
						// If any of copy, print-send or print is the string "All", both colour and
						// black-and-white printing are allowed. This test runs first, so "All"
						// wins over "BlackOnly". Example: EnableCopy2 "BlackOnly" with
						// EnablePrint2 "All" gives both flags true.
						dest.ColorPrint.IsPrint = true;
						dest.BwPrint.IsPrint = true;
					}
					else if ("BlackOnly".Equals(source.FunctionLimit.EnableCopy2) ||  "BlackOnly".Equals(source.FunctionLimit.EnablePrintSend2) ||  "BlackOnly".Equals(source.FunctionLimit.EnablePrint2))
					{
						// This branch is reached only when none of the three values is "All". A
						// single "BlackOnly" then allows black-and-white printing but not colour.
						dest.ColorPrint.IsPrint = false;
						dest.BwPrint.IsPrint = true;
					}
					else
					{
						// Any other combination turns both flags off. This includes null values,
						// because "All".Equals(null) and "BlackOnly".Equals(null) return false.
						dest.ColorPrint.IsPrint = false;
						dest.BwPrint.IsPrint = false;
					}

					//--- Set 1297 Send Color
					if ("All".Equals(source.FunctionLimit.EnableFaxSend2) ||  "All".Equals(source.FunctionLimit.EnableScan2))
					{
						// Colour sending is allowed only when fax send or scan is exactly "All".
						// Any other value, such as "BlackOnly" or null, turns it off.
						dest.ColorSend.IsSend = true;
					}
					else
					{
						dest.ColorSend.IsSend = false;
					}

			return dest;

		}

		/// <summary>
		/// Convert V74 CTypeCounter class Value to V515s Class Value
		/// </summary>
		/// <param name="source">V74 Value (Copy From)</param>
		/// <param name="dest">V515s Value (Copy To)</param>
		/// <returns>V515s Value (Copy To)</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter dest)
		{

			// Creates the target only when the ref argument is null, then copies the counter type
			// and count unchanged.
			if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter(); }
				//-------------------------------------------------------
				//   V515s based Property Value  from "source"
				//-------------------------------------------------------
				dest.CounterType = source.CounterType;
				dest.Count = source.Count;

			return dest;
		}

		/// <summary>
		/// Convert V74 CSizeCounter class Value to V515s Class Value
		/// </summary>
		/// <param name="source">V74 Value (Copy From)</param>
		/// <param name="dest">V515s Value (Copy To)</param>
		/// <returns>V515s Value (Copy To)</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter dest)
		{

			// Creates the target only when the ref argument is null, then copies the size code and
			// count unchanged.
			if (dest == null) { dest = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter(); }
				//-------------------------------------------------------
				//   V515s based Property Value  from "source"
				//-------------------------------------------------------
				dest.SizeCode = source.SizeCode;
				dest.Count = source.Count;

			return dest;
		}

#endregion

	}
}
