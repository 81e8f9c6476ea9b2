// Written from the V79toV42 copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV42.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common;

/// <summary>
/// Maps account-tracking objects from the DataObjectV719 types to the DataObjectV42 types, for whole
/// new lists or for in-place updates of an existing list.
/// </summary>
public class CTrack
{
#region API
#region Solid

    ///// <summary>
    ///// CollectionСRUD
    ///// </summary>
    ///// <param name="sourceList">Source collection object</param>
    ///// <returns>Destination collection object</returns>
    public static DataObjectV42.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList)
    {


        // Always a new collection; sourceList itself is not modified. A null sourceList throws
        // when foreach asks it for an enumerator.
        CTrackInfoCollection destList = new CTrackInfoCollection();


        // Each item is converted with a null dest, so every element is a new V42 object. For a
        // null item ConvertItem returns null, and that null is added as an element.
        foreach (DataObjectV719.Device.UserAuth.CTrackInfo item in sourceList)
        {
            destList.Add(ConvertItem(item, null));
        }

        return destList;
    }

    ///// <summary>
    ///// CollectionСRUD
    ///// </summary>
    ///// <param name="sourceList">Source collection object</param>
    ///// <param name="destList">Dest collection object</param>
    ///// <param name="intStartIndex">Start index of dest collection </param>
    ///// <returns>Number of moved items</returns>
    public static int MoveCollection(DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV42.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
    {

        // Positions in destList that may receive converted data, grown by one slot per match.
        // Array.Resize creates the array on the first call, while it is still null.
        int[] arrIndex = null;
        // Number of positions collected so far.
        int intSameArrCount = 0;
        // Counts writes and also serves as the next position to use, so it is the value returned.
        int intCount = 0;

        // Nothing is moved and 0 is returned when intStartIndex is past destList.Count - 1.
        if ((intStartIndex <= destList.Count - 1))
        {

            // Scans from intStartIndex to the end and keeps, in ascending order, the positions
            // whose V42 flag is Modified or Deleted. Rows before intStartIndex are never touched.
            // intStartIndex must not be negative, because it is used directly as an index.
            for (int intLoop = intStartIndex; intLoop <= destList.Count - 1; intLoop++)
            {
                switch (destList[intLoop].EditFlag)
                {
                    case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified:
                    case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted:
                        System.Array.Resize(ref arrIndex, intSameArrCount + 1);
                        arrIndex[intSameArrCount] = intLoop;
                        intSameArrCount += 1;
                    break;
                }
            }

            // When no destination row qualifies, the source list is not read at all and 0 is
            // returned.
            if ((intSameArrCount > 0))
            {

                // Source items flagged Appended, Changed or Deleted are written in source order
                // onto the collected positions, one item per position. Items with other flags are
                // skipped and use no position. Example: destination flags [Registered, Modified,
                // Appended, Deleted] with start 0 give positions {1, 3}. Sources flagged
                // [Appended, Registered, Changed, Deleted] then send item 0 to row 1 and item 2 to
                // row 3, item 3 finds no free position, and 2 is returned.
                foreach (DataObjectV719.Device.UserAuth.CTrackInfo item in sourceList)
                {
                    switch ((item.EditFlag))
                    {
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Changed:
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:

                            // This break leaves only the switch, so the foreach keeps running but
                            // writes nothing more once the positions are used up.
                            if (intCount >= intSameArrCount) break;
                            // Updates the existing row object in place. The return value is not
                            // needed because dest refers to that row.
                            ConvertItem(item, destList[arrIndex[intCount]]);
                            intCount += 1;
                        break;
                    }
                }

            }
        }
        // Number of rows written: the smaller of the qualifying source count and the collected
        // position count.
        return (intCount);
    }

#endregion
#endregion

#region function

    ///// <summary>
    ///// Copy the contents of the DO of Unity to the related DO of Unity.
    ///// </summary>
    ///// <param name="source">DO that you want to copy(Unity)</param>
    ///// <param name="dest">Copy Destination DO(Unity)</param>
    ///// <returns>Copy Destination DO(Unity)</returns>
    public static DataObjectV42.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV719.Device.UserAuth.CTrackInfo source, DataObjectV42.Device.UserAuth.CTrackInfo dest)
    {

        // A null source gives null and no dest is created; CreateCollection adds that null as it
        // is.
        if (source == null)
        {
            return null;
        }

        // An existing dest is updated in place, so any field left unassigned here keeps its old
        // value.
        if (dest == null)
        {
            dest = new DataObjectV42.Device.UserAuth.CTrackInfo();
        }

            // trackSetting
            DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            // A fresh null ref makes ConvertTrackSetting build a new setting object, which
            // replaces dest.TrackSetting even when dest already had one. source.TrackSetting must
            // be non-null, because it is read with no check.
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1);

            // trackCounter
            if ((source.TrackCounter != null))
            {
                // Runs only when the source has a counter; otherwise dest.TrackCounter is left as
                // it was. When it runs, a new counter replaces any existing one and each of the
                // five lists is rebuilt from scratch, so an empty source list gives an empty
                // destination list.
                dest.TrackCounter = new CTrackCounter();
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                    int j = 0;
                    // Total
                    dest.TrackCounter.TotalCounterList = new CTypeCounterCollection();
                    // Each counter is copied into a new object through a fresh null ref. The copy,
                    // print, scan/fax and size lists below follow the same pattern.
                    for (j = 0; j <= source.TrackCounter.TotalCounterList.Count - 1; j++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[j], ref refNull2));
                    }
                    // Copy
                    dest.TrackCounter.CopyCounterList = new CTypeCounterCollection();
                    for (j = 0; j <= source.TrackCounter.CopyCounterList.Count - 1; j++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[j], ref refNull3));
                    }
                    // Print
                    dest.TrackCounter.PrintCounterList = new CTypeCounterCollection();
                    for (j = 0; j <= source.TrackCounter.PrintCounterList.Count - 1; j++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[j], ref refNull4));
                    }
                    // Scan/Fax
                    dest.TrackCounter.ScanFaxCounterList = new CTypeCounterCollection();
                    for (j = 0; j <= source.TrackCounter.ScanFaxCounterList.Count - 1; j++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[j], ref refNull5));
                    }

                    // Size
                    dest.TrackCounter.TotalSizeCounterList = new CSizeCounterCollection();
                    for (j = 0; j <= source.TrackCounter.TotalSizeCounterList.Count - 1; j++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[j], ref refNull6));
                    }

            }

            // Set after the content copy. A source flag with no case in GetEditFlag, such as
            // Changed, comes out as the default value of the V42 enum.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


        return dest;

    }

    ///// <summary>
    ///// Copy the contents of the DO of Unity to the related DO of Unity.
    ///// </summary>
    ///// <param name="source">DO that you want to copy(Unity)</param>
    ///// <param name="dest">Copy Destination DO(Unity)</param>
    ///// <returns>Copy Destination DO(Unity)</returns>
    public static DataObjectV42.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV719.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV42.Device.UserAuth.Parameter.CTrackSetting dest)
    {

        // Callers in this file always pass a null ref, so a new setting is created each time. A
        // non-null dest would be updated in place.
        if (dest == null)
        {
            dest = new DataObjectV42.Device.UserAuth.Parameter.CTrackSetting();
        }

            // Identity, password and stop flag are copied as they stand. source must be non-null.
            dest.TrackID = source.TrackID;
            dest.TrackType = source.TrackType;
            dest.TrackName = source.TrackName;
            dest.TrackInfo = source.TrackInfo;
            dest.EnableTrackPassword = source.EnableTrackPassword;
            dest.TrackPassword = source.TrackPassword;
            dest.AccountStop = source.AccountStop;

                // Limit values and switches are copied with no checks. The two IsPrint values and
                // ColorSend.IsSend copied in this block are overwritten by the string checks
                // below.
                dest.TotalPrint.Limit = source.TotalPrint.Limit;
                dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

                dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                dest.BwPrint.Limit = source.BwPrint.Limit;

                dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                dest.ColorPrint.Limit = source.ColorPrint.Limit;

                dest.ColorSend.IsSend = source.ColorSend.IsSend;

                // All four box limit fields are copied unchanged.
                dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;



                // Follows the same colour rule as the public-user setting in CAuthSetting. Any
                // "All" among copy, print-send and print sets both IsPrint values true. Otherwise
                // any "BlackOnly" sets black-and-white only, and otherwise both are false. Calling
                // Equals on the literal makes a null setting count as no match instead of
                // throwing. The FunctionLimit booleans themselves are not copied into dest.
                if ("All".Equals(source.FunctionLimit.EnableCopy2) || "All".Equals(source.FunctionLimit.EnablePrintSend2) || "All".Equals(source.FunctionLimit.EnablePrint2))
                {
                    dest.ColorPrint.IsPrint = true;
                    dest.BwPrint.IsPrint = true;
                }
                else if ("BlackOnly".Equals(source.FunctionLimit.EnableCopy2) || "BlackOnly".Equals(source.FunctionLimit.EnablePrintSend2) || "BlackOnly".Equals(source.FunctionLimit.EnablePrint2))
                {
                    dest.ColorPrint.IsPrint = false;
                    dest.BwPrint.IsPrint = true;
                }
                else
                {
                    dest.ColorPrint.IsPrint = false;
                    dest.BwPrint.IsPrint = false;
                }

                // Colour send needs an explicit "All" on fax or scan. Example: Scan2 "BlackOnly"
                // with FaxSend2 "Off" gives false here, while CAuthSetting's public-user rule
                // gives true for the same input.
                if ("All".Equals(source.FunctionLimit.EnableFaxSend2) || "All".Equals(source.FunctionLimit.EnableScan2))
                {
                    dest.ColorSend.IsSend = true;
                }
                else
                {
                    dest.ColorSend.IsSend = false;
                }




        return (dest);

    }


    ///// <summary>
    ///// Copy the contents of the DO of Unity to the related DO of Unity.
    ///// </summary>
    ///// <param name="source">DO that you want to copy(Unity)</param>
    ///// <param name="dest">Copy Destination DO(Unity)</param>
    ///// <returns>Copy Destination DO(Unity)</returns>
    public static DataObjectV42.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV42.Device.UserAuth.Parameter.CTypeCounter dest)
    {

        // Creates the counter only when the ref is null. Callers pass a fresh null ref, so each
        // list element is a new object.
        if (dest == null)
        {
            dest = new DataObjectV42.Device.UserAuth.Parameter.CTypeCounter();
        }

            // Counter type and count pass through with no translation between versions.
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

        return (dest);

    }


    ///// <summary>
    ///// Copy the contents of the DO of Unity to the related DO of Unity.
    ///// </summary>
    ///// <param name="source">DO that you want to copy(Unity)</param>
    ///// <param name="dest">Copy Destination DO(Unity)</param>
    ///// <returns>Copy Destination DO(Unity)</returns>
    public static DataObjectV42.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV42.Device.UserAuth.Parameter.CSizeCounter dest)
    {

        // Same pattern as ConvertTypeCounter, for size counters: a new object when the ref is
        // null, then the size code and count copied unchanged.
        if (dest == null)
        {
            dest = new DataObjectV42.Device.UserAuth.Parameter.CSizeCounter();
        }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;


        return (dest);

    }

#endregion

}
}
