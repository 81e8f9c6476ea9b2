// Written from the V512stoV79 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V512stoV719.UserAuth
{
    using static DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V512stoV719.Common.CCommon;

/// <summary>
/// Converts V512s track entries into V719 ones, either as a new collection or by refilling slots of
/// an existing V719 collection. Every path ends in ConvertItem, which hands the setting and the
/// counters to the helpers below.
/// </summary>
public class CTrack
{

#region CreateCollection
    /// <summary>
    /// Builds a new collection with one converted entry per source entry, in source order. A null
    /// source entry becomes a null entry, because ConvertItem returns null for it. An empty source
    /// gives an empty collection.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV512s.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
    {

        DataObjectV719.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV719.Device.UserAuth.CTrackInfoCollection();

        foreach (DataObjectV512s.Device.UserAuth.CTrackInfo source in sourceList)
        {
            destList.Add(CTrack.ConvertItem(source, null, IsMonochrome));
        }

        return destList;
    }
#endregion

#region MoveCollection
    /// <summary>
    /// Refills existing Add or Modify entries of destList, from intStartIndex on, with converted
    /// source items. The n-th source item whose flag is NoEdit, Delete or Modify goes into the n-th
    /// such slot. Source items flagged Add are skipped. Matching source items beyond the slots are
    /// not written. Returns how many entries were refilled.
    /// </summary>
    public static int MoveCollection(DataObjectV512s.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV719.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
    {
        // Holds the indexes of the destination slots that may be refilled. It grows by one with
        // each hit and stays null when no slot qualifies.
        int[] editIndexList = null;
        int editfNum = 0;
        // Counts the source items written so far. It is both the index into editIndexList for the
        // next write and the value returned.
        int sourceCount = 0;
        int i = default(int);

            // Nothing runs when the start index is past the last item; then nothing is refilled
            // and 0 is returned.
            if (intStartIndex <= (destList.Count - 1))
            {
                // Scans from intStartIndex to the end and collects each slot flagged Appended or
                // Modified. Slots with other flags are not touched.
                for (i = intStartIndex; i <= (destList.Count - 1); i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                        case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                            System.Array.Resize(ref editIndexList, editfNum + 1);
                            editIndexList[editfNum] = i;
                            editfNum += 1;
                        break;
                    }
                }

                if (editfNum > 0)
                {
                    // Example: destination slots 2, 3 and 4 flagged Appended, Registered and
                    // Modified give editIndexList {2, 4}. Source flags Registered, Appended,
                    // Deleted and Modified then write the first into slot 2 and the third into
                    // slot 4. The Appended item and the last Modified item are skipped, and 2 is
                    // returned.
                    foreach (DataObjectV512s.Device.UserAuth.CTrackInfo source in sourceList)
                    {
                        // Source items flagged Registered, Deleted or Modified are paired with
                        // slots. Any other flag, including Appended, is passed over without using
                        // up a slot.
                        switch (source.EditFlag)
                        {
                            case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // This break leaves only the switch, so the foreach keeps walking
                                // the rest of the source list but writes nothing more.
                                if (sourceCount >= editfNum) break;
                                // ConvertItem writes into the existing destination object, so the
                                // refreshed item keeps its position and the collection is neither
                                // reordered nor resized.
                                ConvertItem(source, destList[editIndexList[sourceCount]], IsMonochrome);
                                sourceCount += 1;
                            break;
                        }
                    }
                }
            }
        return sourceCount;
    }
#endregion

#region ConvertItem
    /// <summary>
    /// Returns null for a null source. Otherwise it fills dest, creating it when null, and returns
    /// it. This lets MoveCollection pass an existing item and CreateCollection pass null.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV512s.Device.UserAuth.CTrackInfo source, DataObjectV719.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
    {
        if (source == null)
        {
            return null;
        }

        if (dest == null)
        {
            dest = new DataObjectV719.Device.UserAuth.CTrackInfo();
        }

            // Passing a null ref makes ConvertTrackSetting create a new setting. TrackSetting is
            // therefore replaced rather than merged, even when dest is an existing item.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
            dest.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);
            // When the source has no counter, dest.TrackCounter is left as it was; for a reused
            // dest, that is its previous counter.
            if (source.TrackCounter != null)
            {
                dest.TrackCounter = new DataObjectV719.Device.UserAuth.Parameter.CTrackCounter();
                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                    int sourceCount = 0;

                    // Each counter list is rebuilt from scratch with a new object per element, so
                    // nothing from the previous lists survives. The source lists must be non-null,
                    // since their Count is read.
                    dest.TrackCounter.TotalCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (sourceCount = 0; sourceCount <= (source.TrackCounter.TotalCounterList.Count - 1); sourceCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList[sourceCount], ref refNull2));
                    }

                    dest.TrackCounter.CopyCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (sourceCount = 0; sourceCount <= (source.TrackCounter.CopyCounterList.Count - 1); sourceCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList[sourceCount], ref refNull3));
                    }

                    dest.TrackCounter.PrintCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (sourceCount = 0; sourceCount <= (source.TrackCounter.PrintCounterList.Count - 1); sourceCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList[sourceCount], ref refNull4));
                    }

                    dest.TrackCounter.ScanFaxCounterList = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounterCollection();
                    for (sourceCount = 0; sourceCount <= (source.TrackCounter.ScanFaxCounterList.Count - 1); sourceCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[sourceCount], ref refNull5));
                    }

                    dest.TrackCounter.TotalSizeCounterList = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounterCollection();
                    for (sourceCount = 0; sourceCount <= (source.TrackCounter.TotalSizeCounterList.Count - 1); sourceCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[sourceCount], ref refNull6));
                    }
            }

            // The edit flag and the counter-clear flag are copied for every non-null source,
            // whether or not it had a counter.
            dest.EditFlag = GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

        return dest;
    }
#endregion


#region Track Setting
    /// <summary>
    /// The source must not be null, as it is read at once. dest is passed by ref: when it is null,
    /// a new setting is created and also stored back into the caller's variable.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV512s.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV719.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
    {
        if (dest == null)
        {
            dest = new DataObjectV719.Device.UserAuth.Parameter.CTrackSetting();
        }

            dest.TrackID = source.TrackID;
            dest.TrackType = source.TrackType;
            dest.TrackName = source.TrackName;
            dest.TrackInfo = source.TrackInfo;
            dest.EnableTrackPassword = source.EnableTrackPassword;
            dest.TrackPassword = source.TrackPassword;

                // TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit and FunctionLimit on
                // dest are written into, not assigned, so they must already exist on the
                // destination object.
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

                // On a colour device, copy, print and print send follow ColorPrint.IsPrint first.
                // If it is true the result is All, whatever BwPrint says. Otherwise
                // BwPrint.IsPrint true gives BlackOnly and false gives Off. Example:
                // ColorPrint.IsPrint false with BwPrint.IsPrint true gives BlackOnly for all
                // three.
                if (IsMonochrome == false)
                {
                    if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == true)
                    {
                        dest.FunctionLimit.EnableCopy2 = "All";
                        dest.FunctionLimit.EnablePrintSend2 = "All";
                        dest.FunctionLimit.EnablePrint2 = "All";
                    }
                    else if (source.ColorPrint.IsPrint == false && source.BwPrint.IsPrint == true)
                    {
                        dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                        dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                        dest.FunctionLimit.EnablePrint2 = "BlackOnly";
                    }
                    else if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == false)
                    {
                        dest.FunctionLimit.EnableCopy2 = "All";
                        dest.FunctionLimit.EnablePrintSend2 = "All";
                        dest.FunctionLimit.EnablePrint2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableCopy2 = "Off";
                        dest.FunctionLimit.EnablePrintSend2 = "Off";
                        dest.FunctionLimit.EnablePrint2 = "Off";
                    }

                    // Fax send and scan depend only on ColorSend.IsSend: true gives All and false
                    // gives BlackOnly. Neither is ever set to Off by this method.
                    if (source.ColorSend.IsSend == true)
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "All";
                        dest.FunctionLimit.EnableScan2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                        dest.FunctionLimit.EnableScan2 = "BlackOnly";
                    }
                }
                else
                {
                    // On a monochrome device, copy, print and print send are always All, whatever
                    // the print flags say. The send rule matches the colour branch.
                    dest.FunctionLimit.EnableCopy2 = "All";
                    dest.FunctionLimit.EnablePrint2 = "All";
                    dest.FunctionLimit.EnablePrintSend2 = "All";
                    if (source.ColorSend.IsSend == true)
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "All";
                        dest.FunctionLimit.EnableScan2 = "All";
                    }
                    else
                    {
                        dest.FunctionLimit.EnableFaxSend2 = "BlackOnly";
                        dest.FunctionLimit.EnableScan2 = "BlackOnly";
                    }
                }

            // Both custom patterns are always set to disabled; the source setting is not read for
            // them.
            dest.CopyCustomPattern.IsEnable = false;
            dest.ScanCustomPattern.IsEnable = false;


        return dest;
    }
#endregion

#region Type Counter
    /// <summary>
    /// Copies the counter type and count into dest. When dest is null, a new counter is created and
    /// handed back through the ref. The source must not be null.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CTypeCounter dest)
    {
        if (dest == null)
        {
            dest = new DataObjectV719.Device.UserAuth.Parameter.CTypeCounter();
        }

            dest.CounterType = source.CounterType;
            dest.Count = source.Count;

        return dest;
    }
#endregion

#region Size Counter
    /// <summary>
    /// Copies the size code and count into dest. When dest is null, a new counter is created and
    /// handed back through the ref. The source must not be null.
    /// </summary>
    public static DataObjectV719.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV719.Device.UserAuth.Parameter.CSizeCounter dest)
    {
        if (dest == null)
        {
            dest = new DataObjectV719.Device.UserAuth.Parameter.CSizeCounter();
        }

            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;

        return dest;
    }
#endregion

}
}
