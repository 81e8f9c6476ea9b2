// Written from the V74toV30 copy of this class in DataConvertV74 (108), read as V7.22.
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V722toV30.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V722toV30.UserAuth
{
    /// <summary>
    /// Converts account tracking entries. CreateCollection builds a new list, and MoveCollection
    /// writes source entries into existing edited slots of a destination list. ConvertItem does the
    /// per-entry work, using ConvertTrackSetting and the two counter converters.
    /// </summary>
    public class CTrack
    {
        /// <summary>CTrackInfo のリストを変換する。</summary>
        /// <param name="sourceList">変換前の CTrackInfo のインスタンスを格納したリスト。</param>
        /// <returns>変換後の CTrackInfo のインスタンスを格納したリスト。</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // sourceList must not be null. Each item is converted into a new object in source
            // order, and a null item gives null from ConvertItem, which is passed to Add as is.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection result = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CTrackInfo item in sourceList)
            {
                result.Add(CTrack.ConvertItem(item, null));
            }
            return result;
        }

        /// <summary>
        /// Writes source entries into the destination entries flagged Modified or Deleted from
        /// intStartIndex on, and returns how many were written. For example, dest flags
        /// [Registered, Modified, Deleted, Modified] with intStartIndex 1 give slots 1, 2 and 3.
        /// Source flags [Appended, Deleted, Registered] then fill slot 1, skip the Deleted entry,
        /// fill slot 2, leave slot 3 unchanged and return 2.
        /// </summary>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CTrackInfoCollection sourceList,
                                         ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection destList,
                                         int intStartIndex)
        {
            // intChangeMap holds the destination indexes that may be overwritten, in ascending
            // order. intChangeCount is its length, and intSourceIndex is the next free slot in it.
            int[] intChangeMap = null;
            int intChangeCount = 0;
            int intSourceIndex = 0;
            // Nothing is written and 0 is returned when intStartIndex is past the last index.
            if (intStartIndex <= destList.Count - 1)
            {
                for (int intDestIndex = intStartIndex; intDestIndex <= destList.Count - 1; intDestIndex++)
                {
                    switch (destList[intDestIndex].EditFlag)
                    {
                        case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            // Array.Resize on a null array creates one of the requested length, so
                            // the map grows by one element per matching slot.
                            System.Array.Resize(ref intChangeMap, intChangeCount + 1);
                            intChangeMap[intChangeCount] = intDestIndex;
                            intChangeCount += 1;
                            break;
                    }
                }
                // With no editable slot, sourceList is never enumerated and 0 is returned.
                if (intChangeCount > 0)
                {
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CTrackInfo item in sourceList)
                    {
                        switch (item.EditFlag)
                        {
                            // A source entry flagged Deleted, or with any other unlisted flag, is
                            // skipped and uses no slot.
                            case DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Registered:
                                // The returned object is not stored back into destList. Once
                                // every collected slot is used, the remaining source entries are
                                // not written.
                                if (intSourceIndex >= intChangeCount) break;
                                // ConvertItem fills the existing destination entry in place. It
                                // replaces the track setting, the counter when the source has one,
                                // and the edit flag, which takes the source entry's mapped flag.
                                CTrack.ConvertItem(item, destList[intChangeMap[intSourceIndex]]);
                                intSourceIndex += 1;
                                break;
                        }
                    }
                }
            }
            // Only entries actually written are counted, so the result is never more than the
            // number of collected slots.
            return intSourceIndex;
        }

        /// <summary>CTrackInfo を変換する。</summary>
        /// <param name="source">変換前の CTrackInfo のインスタンスを格納したオブジェクト。</param>
        /// <param name="dest">変換後の CTrackInfo のインスタンスを設定するオブジェクト。</param>
        /// <returns>変換後の CTrackInfo のインスタンスを設定したオブジェクト、または null。</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo dest)
        {
            // A null source returns null without creating or touching dest.
            if (source == null) return null;
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo();
            }
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting trackSetting = null;
            // Passing null builds a new setting, so any setting already on a reused dest is
            // replaced.
            dest.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, ref trackSetting);
            // When the source has no counter, dest.TrackCounter is not assigned, so a reused dest
            // keeps its old counter.
            if (source.TrackCounter != null)
            {
                // A new counter replaces any existing one. Each of its five lists is rebuilt from
                // the matching source list, which must not be null; an empty source list gives an
                // empty list.
                dest.TrackCounter = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackCounter();
                DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackCounter counter = dest.TrackCounter;
                counter.TrackID = source.TrackCounter.TrackID;
                counter.TrackType = source.TrackCounter.TrackType;
                int intIndex = 0;
                counter.TotalCounterList = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (intIndex = 0; intIndex <= source.TrackCounter.TotalCounterList.Count - 1; intIndex++)
                {
                    // typeCounter is reset to null on each pass so ConvertTypeCounter creates a
                    // new element every time. Reusing one non-null variable would make it
                    // overwrite and add the same instance repeatedly.
                    DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter typeCounter = null;
                    counter.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList[intIndex], ref typeCounter));
                }
                counter.CopyCounterList = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (intIndex = 0; intIndex <= source.TrackCounter.CopyCounterList.Count - 1; intIndex++)
                {
                    DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter typeCounter = null;
                    counter.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList[intIndex], ref typeCounter));
                }
                counter.PrintCounterList = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (intIndex = 0; intIndex <= source.TrackCounter.PrintCounterList.Count - 1; intIndex++)
                {
                    DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter typeCounter = null;
                    counter.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList[intIndex], ref typeCounter));
                }
                counter.ScanFaxCounterList = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (intIndex = 0; intIndex <= source.TrackCounter.ScanFaxCounterList.Count - 1; intIndex++)
                {
                    DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter typeCounter = null;
                    counter.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intIndex], ref typeCounter));
                }
                counter.TotalSizeCounterList = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounterCollection();
                for (intIndex = 0; intIndex <= source.TrackCounter.TotalSizeCounterList.Count - 1; intIndex++)
                {
                    // The same reset applies to size counters, so each added element is its own
                    // object.
                    DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter sizeCounter = null;
                    counter.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intIndex], ref sizeCounter));
                }
            }
            // CCommon.GetEditFlag maps the four known flags by name and turns any other value into
            // Registered.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        /// <summary>
        /// Copies the track setting field by field into dest, creating it when null. source and its
        /// nested limit objects, and those of dest, must not be null.
        /// </summary>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting();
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
            // The IsPrint values copied on this line and on the colour line below, and
            // ColorSend.IsSend, are always overwritten by the string-limit checks that follow.
            dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
            dest.BwPrint.Limit = source.BwPrint.Limit;
            dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
            dest.ColorPrint.Limit = source.ColorPrint.Limit;
            dest.ColorSend.IsSend = source.ColorSend.IsSend;
            dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
            // Both forms of the box number limit are copied unchanged.
            dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            // limit must not be null. The checks call "All".Equals with the field as the argument,
            // so a null field compares false rather than throwing.
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CFunctionLimit limit = source.FunctionLimit;
            // "All" on any of the three wins over "BlackOnly". For example, copy "BlackOnly"
            // with print "All" allows both colour and black-and-white. The comparison is
            // case-sensitive, and null or any other value denies both.
            if ("All".Equals(limit.EnableCopy2) ||
                "All".Equals(limit.EnablePrintSend2) ||
                "All".Equals(limit.EnablePrint2))
            {
                dest.ColorPrint.IsPrint = true;
                dest.BwPrint.IsPrint = true;
            }
            else if ("BlackOnly".Equals(limit.EnableCopy2) ||
                "BlackOnly".Equals(limit.EnablePrintSend2) ||
                "BlackOnly".Equals(limit.EnablePrint2))
            {
                dest.ColorPrint.IsPrint = false;
                dest.BwPrint.IsPrint = true;
            }
            else
            {
                dest.ColorPrint.IsPrint = false;
                dest.BwPrint.IsPrint = false;
            }
            // Only "All" allows colour send, so "BlackOnly" on fax send or scan still gives
            // false.
            if ("All".Equals(limit.EnableFaxSend2) ||
                "All".Equals(limit.EnableScan2))
            {
                // For example, scan "BlackOnly" with fax send "Off" gives false here.
                // CAuthSetting.ConvertItem gives true for the public user in that case.
                dest.ColorSend.IsSend = true;
            }
            else
            {
                dest.ColorSend.IsSend = false;
            }

            return dest;
        }

        /// <summary>
        /// Copies the counter type and count; source must not be null.
        /// </summary>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // dest is ref, so a caller that passes a variable holding null gets that variable
            // set to the new instance.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter();
            }
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// Copies the size code and count; source must not be null. A null dest is replaced by a
        /// new object, which the caller sees through ref.
        /// </summary>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter();
            }
            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;
            return dest;
        }
    }
}
