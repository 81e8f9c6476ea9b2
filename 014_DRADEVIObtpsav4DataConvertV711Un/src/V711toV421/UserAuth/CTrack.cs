
/*
 * Converts V711 track records into V421 track records. CreateCollection builds a new collection
 * with one freshly converted entry per source entry. MoveCollection instead reuses existing
 * destination entries. From a start index it collects the slots flagged Deleted or Appended,
 * overwrites them in order with the Appended or Modified source entries, and returns how many it
 * filled. ConvertItem does the per-entry work: the setting goes through ConvertTrackSetting, each
 * counter list through ConvertTypeCounter or ConvertSizeCounter, and the edit flag through
 * CCommon.GetEditFlag. Each helper fills the target it is given, or a new one when that target is
 * null.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV421.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV421.Common;


    /// <summary>
    /// CTrack差異情報クラス
    /// </summary>
    /// <remarks></remarks>
    public class CTrack
    {

        /// <summary>
        /// コレクションを生成して取得
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV421.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV711.Device.UserAuth.CTrackInfoCollection sourceList)
        {

            DataObjectV421.Device.UserAuth.CTrackInfoCollection newList = new DataObjectV421.Device.UserAuth.CTrackInfoCollection();

            foreach (DataObjectV711.Device.UserAuth.CTrackInfo entry in sourceList)
            {
                // Passing null as the target makes ConvertItem create a new object for every
                // entry. A null source entry yields null, which is added as is.
                newList.Add(CTrack.ConvertItem(entry, null));
            }

            return newList;

        }

        /// <summary>
        /// EditFlagが設定された場合にコレクションへ追加処理
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static int MoveCollection(DataObjectV711.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV421.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {

            int i = default(int);
            int j = default(int);
            // This array grows by one element per qualifying slot, so it holds destination indices
            // in ascending order. j counts those slots, and k counts the slots already filled.
            int[] nullableArray = null;
            j = 0;
            int k = 0;

                //後方から削除と追加を同時に行っているかチェックしてインデックスを保持
                if (intStartIndex <= destList.Count - 1)
                {
                    // This scan runs only when intStartIndex lies inside destList; otherwise
                    // nothing is scanned and the method returns 0.
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        // Only Deleted or Appended entries qualify. Example: with intStartIndex 2
                        // and flags Registered, Deleted, Appended at indices 2 to 4, the array
                        // becomes {3, 4} and j = 2.
                        if (destList[i].EditFlag == DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted  || destList[i].EditFlag == DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended)
                        {
                            System.Array.Resize(ref nullableArray, j + 1);
                            nullableArray[j] = i;
                            j += 1;
                        }
                    }

                    // Without qualifying slots the array is still null, so this guard keeps the
                    // lookup below from running.
                    if (j > 0)
                    {
                        //削除位置に追加処理
                        foreach (DataObjectV711.Device.UserAuth.CTrackInfo entry in sourceList)
                        {
                            // Only Appended and Modified source entries are placed. Registered,
                            // Deleted and other flags are skipped and use no slot.
                            switch (entry.EditFlag)
                            {
                                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                                    //'追加
                                    if (k >= j) break;
                                    // The check above stops placement once all j slots are used;
                                    // its break leaves only the switch, so the remaining entries
                                    // are passed over. In the example, the first two Appended or
                                    // Modified entries overwrite destList[3] and destList[4] in
                                    // place, which is why the return value is not needed.
                                    CTrack.ConvertItem(entry, destList[nullableArray[k]]);
                                    k += 1;
                                break;
                            }
                        }
                    }
                }

            // The result ranges from 0 to j: it is 0 when there is no qualifying slot or no
            // Appended or Modified entry.
            return k;
        }

        /// <summary>
        /// 部門情報を別バージョン項目に変換する
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV421.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV711.Device.UserAuth.CTrackInfo source, DataObjectV421.Device.UserAuth.CTrackInfo dest)
        {

            if (source == null) { return null; }
            // When a target is given, its fields are overwritten in place. This is how
            // MoveCollection reuses existing entries.
            if (dest == null) { dest = new DataObjectV421.Device.UserAuth.CTrackInfo(); }


            int intCount = default(int);

                DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                // The ref argument starts as null, so ConvertTrackSetting always builds a new
                // setting object, and any setting dest already had is replaced rather than
                // updated.
                dest.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, ref refNull1);

                // When the source has no counter, dest's TrackCounter is left as it was.
                if (source.TrackCounter != null)
                {

                    // A new counter object replaces any counter a reused dest held, so no old
                    // counts survive.
                    dest.TrackCounter = new DataObjectV421.Device.UserAuth.Parameter.CTrackCounter();

                    dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                    dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                    intCount = 0;
                    // Each counter list is rebuilt from empty in source order. Every element comes
                    // from a new object, because each ref argument starts as null.
                    dest.TrackCounter.TotalCounterList = new DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection();

                    for (intCount = 0; intCount <= source.TrackCounter.TotalCounterList.Count - 1; intCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                        dest.TrackCounter.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList[intCount], ref refNull2));
                    }

                    dest.TrackCounter.CopyCounterList = new DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection();

                    for (intCount = 0; intCount <= source.TrackCounter.CopyCounterList.Count - 1; intCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                        dest.TrackCounter.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList[intCount], ref refNull3));
                    }

                    dest.TrackCounter.PrintCounterList = new DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection();

                    for (intCount = 0; intCount <= source.TrackCounter.PrintCounterList.Count - 1; intCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                        dest.TrackCounter.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList[intCount], ref refNull4));
                    }

                    dest.TrackCounter.ScanFaxCounterList = new DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection();

                    for (intCount = 0; intCount <= source.TrackCounter.ScanFaxCounterList.Count - 1; intCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                        dest.TrackCounter.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intCount], ref refNull5));
                    }
                    // Size counters use their own converter, which copies the size code instead of
                    // the counter type.
                    dest.TrackCounter.TotalSizeCounterList = new DataObjectV421.Device.UserAuth.Parameter.CSizeCounterCollection();

                    for (intCount = 0; intCount <= source.TrackCounter.TotalSizeCounterList.Count - 1; intCount++)
                    {
                        DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                        dest.TrackCounter.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intCount], ref refNull6));
                    }

                }

                // A V711 flag not named in GetEditFlag's cases becomes the zero value of the V421
                // enum.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;

        }

        /// <summary>
        /// 部門設定を別バージョン項目に変換する
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV421.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV711.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV421.Device.UserAuth.Parameter.CTrackSetting dest)
        {

            // A target created here is also written back through the ref parameter, as well as
            // being returned.
            if (dest == null) { dest = new DataObjectV421.Device.UserAuth.Parameter.CTrackSetting(); }

                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;

                    // The nested limit objects are written into whatever dest already holds; they
                    // are not created here.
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

                // The IsPrint and IsSend values copied above are always overwritten below.
                // FunctionLimit decides them.
                DataObjectV711.Device.UserAuth.Parameter.CFunctionLimit intList = source.FunctionLimit;

                // "All" in any of the copy, print-send or print fields enables both colour and
                // black-and-white printing. This test runs first, so EnableCopy2 = "BlackOnly"
                // with EnablePrint2 = "All" still enables colour.
                if ("All".Equals(intList.EnableCopy2) || "All".Equals(intList.EnablePrintSend2) || "All".Equals(intList.EnablePrint2))
                {
                    dest.ColorPrint.IsPrint = true;
                    dest.BwPrint.IsPrint = true;
                }
                else if ("BlackOnly".Equals(intList.EnableCopy2) || "BlackOnly".Equals(intList.EnablePrintSend2) || "BlackOnly".Equals(intList.EnablePrint2))
                {
                    // This branch is reached when no field is "All" but at least one is
                    // "BlackOnly", so only black-and-white printing stays enabled.
                    dest.ColorPrint.IsPrint = false;
                    dest.BwPrint.IsPrint = true;
                }
                else
                {
                    // Equals on a string literal returns false for a null argument, so null
                    // fields, like any other value, count as neither and disable both kinds of
                    // printing.
                    dest.ColorPrint.IsPrint = false;
                    dest.BwPrint.IsPrint = false;
                }

                // Colour sending depends only on fax send or scan being "All"; "BlackOnly" there
                // counts as disabled.
                if ("All".Equals(intList.EnableFaxSend2) || "All".Equals(intList.EnableScan2))
                {
                    dest.ColorSend.IsSend = true;
                }
                else
                {
                    dest.ColorSend.IsSend = false;
                }

            return dest;

        }

        /// <summary>
        /// 部門用集計カウント項目(用紙種類別)を別バージョン項目に変換する
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV421.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV711.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV421.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            // The target is created when the caller's variable is null, and the new object is
            // written back through ref.
            if (dest == null) { dest = new DataObjectV421.Device.UserAuth.Parameter.CTypeCounter(); }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;

        }

        /// <summary>
        /// 部門用集計カウント項目(用紙サイズ別)を別バージョン項目に変換する
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV421.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV711.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV421.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            // This follows the same pattern as ConvertTypeCounter: create the target if needed,
            // then copy the size code and the count.
            if (dest == null) { dest = new DataObjectV421.Device.UserAuth.Parameter.CSizeCounter(); }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;

        }

    }

}
