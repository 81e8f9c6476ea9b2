/*
 * Copies track records from the DataObjectV511s object model into the DataObjectV711 model, either
 * into a new collection or over chosen items of an existing one. ConvertItem does the per-item
 * work. It fills the settings through ConvertTrackSetting, rebuilds each counter list through
 * ConvertTypeCounter or ConvertSizeCounter, and maps the edit flag through CCommon.GetEditFlag.
 * CreateCollection calls ConvertItem once per source item with no destination, so every result is
 * a new object. MoveCollection pairs qualifying source items, in order, with existing destination
 * items flagged Appended or Modified, and returns how many it filled. IsMonochrome is handed down
 * to ConvertTrackSetting, where it decides the colour-mode strings of the function limits.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V511stoV711.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V511stoV711.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth;

    /// <summary>
    /// Has only static methods and no fields, so calls share no state and can come in any order.
    /// </summary>
    public class CTrack
    {

#region Create Collection
        /// <summary>
        /// Returns a new collection with one converted item per source item, in source order. An
        /// empty source gives an empty collection, and a null source entry is added as null because
        /// ConvertItem returns null for it.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV511s.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {

            DataObjectV711.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV711.Device.UserAuth.CTrackInfoCollection();
            DataObjectV511s.Device.UserAuth.CTrackInfo sourceItem = default(DataObjectV511s.Device.UserAuth.CTrackInfo);

            foreach (var sourceItem_ in sourceList)
            {
                sourceItem = (DataObjectV511s.Device.UserAuth.CTrackInfo)sourceItem_;
                // Passing null as the destination makes ConvertItem allocate a new CTrackInfo for
                // each entry.
                destList.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfo)sourceItem, null, IsMonochrome));
            }

            return destList;
        }

        /// <summary>
        /// Overwrites existing destination items in place instead of adding new ones, and returns
        /// the number of source items used. Example: from intStartIndex 1, destination flags
        /// [Registered, Appended, Modified, Appended] give slots {1,2,3}. Source flags [Modified,
        /// other, Appended, Registered] then fill 1, skip one item, fill 2 and fill 3, so the
        /// method returns 3. The destList reference itself is never reassigned.
        /// </summary>
        public static int MoveCollection(DataObjectV511s.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV711.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {
            DataObjectV511s.Device.UserAuth.CTrackInfo sourceItem = default(DataObjectV511s.Device.UserAuth.CTrackInfo);
            // Array.Resize on a null array creates a one-element array, so editIndex grows by
            // exactly one per matching slot.
            int[] editIndex = null;
            int editCount = 0;
            int i = default(int);
            int j = 0;

                // A start index past the last item converts nothing and returns 0.
                if (intStartIndex <= destList.Count - 1)
                {
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        // Only Appended or Modified destination items become targets; items with
                        // any other flag are left as they were.
                        switch (destList[i].EditFlag)
                        {
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                                System.Array.Resize(ref editIndex, editCount + 1);
                                editIndex[editCount] = i;
                                editCount = editCount + 1;
                            break;
                        }
                    }
                    if (editCount > 0)
                    {
                        foreach (var sourceItem_ in sourceList)
                        {
                            sourceItem = (DataObjectV511s.Device.UserAuth.CTrackInfo)sourceItem_;
                            // Source items flagged Registered, Appended or Modified use up a slot;
                            // items with any other flag are skipped and use none.
                            switch (sourceItem.EditFlag)
                            {
                                case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    // This break leaves only the switch, so the loop still runs,
                                    // but once every slot is filled later source items are
                                    // ignored.
                                    if (j >= editCount) break;
                                    // The return value is not needed because a non-null
                                    // destination is filled in place.
                                    ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfo)sourceItem,  destList[editIndex[j]],  IsMonochrome);
                                    j = j + 1;
                                break;
                            }
                        }
                    }
                }

            // This count is at most the number of slots found, and 0 when none were found.
            return j;
        }

#endregion

        /// <summary>
        /// Returns null for a null source without touching dest, and creates a new item when dest
        /// is null. On a reused item, TrackSetting is always replaced by a new object. TrackCounter
        /// is replaced only when the source has one; otherwise the old one is kept.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV511s.Device.UserAuth.CTrackInfo source, DataObjectV711.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
        {
            if (source == null)
            {
                return null;
            }
            if (dest == null)
            {
                dest = new DataObjectV711.Device.UserAuth.CTrackInfo();
            }
                // The null passed by ref makes ConvertTrackSetting build a new setting, so any
                // previous TrackSetting object on dest is dropped rather than updated.
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);

                // With no source counter, dest.TrackCounter keeps its prior value, which is null
                // on a new item.
                if (source.TrackCounter != null)
                {
                    dest.TrackCounter = new DataObjectV711.Device.UserAuth.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                        int i = 0;

                        // Each of the five lists is rebuilt from empty, giving a one-to-one copy
                        // in source order. An empty source list gives an empty, non-null list.
                        dest.TrackCounter.TotalCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                        {
                            // A new null local is needed on each pass. ConvertTypeCounter stores
                            // its result back through ref, so reusing one variable would make
                            // every later call overwrite and re-add the same object.
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                        }
                        dest.TrackCounter.CopyCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                        }
                        dest.TrackCounter.PrintCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                        }
                        dest.TrackCounter.ScanFaxCounterList = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                        }
                        dest.TrackCounter.TotalSizeCounterList = new DataObjectV711.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                        }

                }

                // The flag is translated to the V711 enum through CCommon.GetEditFlag rather than
                // copied directly.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        /// <summary>
        /// Copies the track fields and limits, then derives the function-limit mode strings. The
        /// source is read without a null check, so callers must pass a non-null setting. The nested
        /// objects such as TotalPrint and FunctionLimit are written into here, not created.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV711.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
        {
            if (dest == null)
            {
                dest = new DataObjectV711.Device.UserAuth.Parameter.CTrackSetting();
            }
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;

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

                    // For a colour device, copy, print and print-send are "All" whenever colour
                    // printing is allowed, whatever the b/w flag says. They are "BlackOnly" when
                    // only b/w is allowed and "Off" when neither is. Example: ColorPrint.IsPrint
                    // false and BwPrint.IsPrint true give "BlackOnly" for all three.
                    if (!IsMonochrome)
                    {
                        if (source.ColorPrint.IsPrint &&  source.BwPrint.IsPrint)
                        {
                            dest.FunctionLimit.EnableCopy2 = "All";
                            dest.FunctionLimit.EnablePrintSend2 = "All";
                            dest.FunctionLimit.EnablePrint2 = "All";
                        }
                        else if (!source.ColorPrint.IsPrint &&  source.BwPrint.IsPrint)
                        {
                            dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                            dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                            dest.FunctionLimit.EnablePrint2 = "BlackOnly";
                        }
                        else if (source.ColorPrint.IsPrint &&  !source.BwPrint.IsPrint)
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
                        // Fax-send and scan depend only on ColorSend.IsSend and become "All" or
                        // "BlackOnly", never "Off".
                        if (source.ColorSend.IsSend)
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
                        // On a monochrome device, copy, print and print-send are always "All" and
                        // the print flags are not consulted.
                        dest.FunctionLimit.EnableCopy2 = "All";
                        dest.FunctionLimit.EnablePrint2 = "All";
                        dest.FunctionLimit.EnablePrintSend2 = "All";
                        if (source.ColorSend.IsSend)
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
                // Both custom-pattern switches are always forced off; no source value is read for
                // them.
                dest.CopyCustomPattern.IsEnable = false;
                dest.ScanCustomPattern.IsEnable = false;

            return dest;
        }

        /// <summary>
        /// Copies the counter type and count. It reuses a non-null dest, or creates one and stores
        /// it back through ref.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV711.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV711.Device.UserAuth.Parameter.CTypeCounter();
            }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Copies the size code and count. It reuses a non-null dest, or creates one and stores it
        /// back through ref.
        /// </summary>
        public static DataObjectV711.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV711.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new DataObjectV711.Device.UserAuth.Parameter.CSizeCounter();
            }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }


    }

}
