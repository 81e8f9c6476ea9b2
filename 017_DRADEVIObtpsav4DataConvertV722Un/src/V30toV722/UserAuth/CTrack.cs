// Written from the V30toV711 copy of this class in DataConvertV711 (014), read as V7.22.
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.Common;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter;
using System;
using System.Linq;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.UserAuth
{
    /// <summary>
    /// CTrack
    /// </summary>
    public class CTrack
    {
        #region データ変換

        #region UserAuth
        /// <summary>
        /// すべての情報を返却
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // CreateCollection builds a brand-new list from every source entry and ignores edit
            // flags. MoveCollection instead updates entries in an existing list. Both hand each
            // item to ConvertItem.
            CTrackInfoCollection oReturnList = new CTrackInfoCollection();

            foreach (DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo oSource in sourceList)
            {
                // Passing null as dest makes ConvertItem create a new CTrackInfo. A null source
                // entry comes back as null and is added to the result as a null element.
                oReturnList.Add(ConvertItem(oSource, null));
            }

            return oReturnList;
        }

        /// <summary>
        /// 停止されていない情報のみ返却
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <returns></returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex)
        {
            // i is the scan position in destList. intCountIndex records the destination indexes to
            // overwrite, and intChkCount counts them. intWCount counts the writes done so far and
            // is the return value.
            int i;
            int[] intCountIndex = null;

            int intChkCount = 0;
            int intWCount = 0;

            // oReturnList aliases destList, so entries are changed in place. The ref parameter
            // itself is never reassigned.
            CTrackInfoCollection oReturnList = destList;
            // Returns 0 when intStartIndex is past the last index.
            if (intStartIndex > oReturnList.Count - 1)
            {
                return (intWCount);
            }

            // Only positions from intStartIndex onward are considered, and entries before it are
            // left untouched.
            for (i = intStartIndex; i <= oReturnList.Count - 1; i++)
            {
                DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine.EEditFlag emFlag = oReturnList[i].EditFlag;
                // Only destination entries flagged Appended or Modified become targets. For
                // example, flags Registered, Appended, Modified, Appended scanned from index 1
                // give intCountIndex {1, 2, 3} and intChkCount 3.
                if (emFlag == DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Appended || emFlag == DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine.EEditFlag.Modified)
                {
                    // The index array grows by one slot per match. The old array is copied into a
                    // new array of length intChkCount + 1, and Math.Min keeps the copy within the
                    // old array's length.
                    int[] tmpAry1 = intCountIndex;
                    intCountIndex = new int[intChkCount + 1];
                    if (tmpAry1 != null)
                    {
                        Array.Copy(tmpAry1, intCountIndex, Math.Min(intChkCount + 1, tmpAry1.Length));
                    }
                    // The slot filled here is the one just added, so the recorded indexes stay in
                    // ascending destination order.
                    intCountIndex[intChkCount] = i;
                    intChkCount++;
                }
            }

            // 変更なし時のみ(データ増えていない、データ消えていない)全件作り直し、変更あり時は対象index以降を再取得させる
            if (intChkCount > 0)
            {
                // Pairs source entries flagged None, Insert or Update, in order, with the recorded
                // positions, so the nth such source entry overwrites the nth Insert/Update
                // destination entry. Such entries beyond the recorded positions are not written.
                foreach (DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo oSource in sourceList)
                {
                    DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag emFlag = oSource.EditFlag;
                    // Source entries flagged Deleted or NotRegistered are skipped and do not use
                    // up a target position. The source side also accepts Registered, which the
                    // destination scan does not.
                    if (emFlag == DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered || emFlag == DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended || emFlag == DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified)
                    {
                        // With 3 targets and 5 eligible source entries, only the first 3 are
                        // written and 3 is returned.
                        if (intWCount >= intChkCount) break;
                        // The return value is not needed, because ConvertItem updates the existing
                        // destination object in place.
                        ConvertItem(oSource, oReturnList[intCountIndex[intWCount]]);
                        intWCount++;
                    }
                }
            }

            // There can be fewer writes than targets. With 2 eligible source entries for 3
            // targets, the third target keeps its old content and 2 is returned.
            return (intWCount);
        }

        /// <summary>
        /// 1件ごとのデータ変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static CTrackInfo ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo source, CTrackInfo dest)
        {
            // A null source gives null without touching dest, even when dest is non-null.
            if (source == null)
            {
                return (null);
            }

            // Update時は引数キャッシュの更新必要、Insert時は新規作成
            if (dest == null)
            {
                dest = new CTrackInfo();
            }
            // destTrackSetting starts null on every call, so ConvertTrackSetting builds a new
            // CTrackSetting. The dest's previous TrackSetting object is replaced rather than
            // updated.
            CTrackSetting destTrackSetting = null;
            CTrackInfo oDest = dest;
            oDest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref destTrackSetting);
            // When the source has no counter, dest keeps whatever TrackCounter it had. Otherwise a
            // new counter object replaces it.
            if (source.TrackCounter != null)
            {
                oDest.TrackCounter = new CTrackCounter();
                CTrackCounter oDestTrackCounter = oDest.TrackCounter;
                oDestTrackCounter.TrackID = source.TrackCounter.TrackID;
                oDestTrackCounter.TrackType = source.TrackCounter.TrackType;

                // Each of the five counter lists is rebuilt as a new collection and filled in
                // source order, one converted element per source element. An empty source list
                // leaves an empty collection.
                int idx = 0;
                oDestTrackCounter.TotalCounterList = new CTypeCounterCollection();
                for (idx = 0; idx <= source.TrackCounter.TotalCounterList.Count - 1; idx++)
                {
                    // objDest is reset to null for each element, so ConvertTypeCounter creates a
                    // separate object for every entry.
                    CTypeCounter objDest = null;
                    oDestTrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[idx], ref objDest));
                }
                oDestTrackCounter.CopyCounterList = new CTypeCounterCollection();
                for (idx = 0; idx <= source.TrackCounter.CopyCounterList.Count - 1; idx++)
                {
                    CTypeCounter objDest = null;
                    oDestTrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[idx], ref objDest));
                }
                oDestTrackCounter.PrintCounterList = new CTypeCounterCollection();
                for (idx = 0; idx <= source.TrackCounter.PrintCounterList.Count - 1; idx++)
                {
                    CTypeCounter objDest = null;
                    oDestTrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[idx], ref objDest));
                }
                oDestTrackCounter.ScanFaxCounterList = new CTypeCounterCollection();
                for (idx = 0; idx <= source.TrackCounter.ScanFaxCounterList.Count - 1; idx++)
                {
                    CTypeCounter objDest = null;
                    oDestTrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[idx], ref objDest));
                }
                oDestTrackCounter.TotalSizeCounterList = new CSizeCounterCollection();
                for (idx = 0; idx <= source.TrackCounter.TotalSizeCounterList.Count - 1; idx++)
                {
                    CSizeCounter objDest = null;
                    oDestTrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[idx], ref objDest));
                }
            }
            // The edit flag goes through CCommon.GetEditFlag, which maps unlisted values to
            // NotRegistered.
            oDest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            oDest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return (dest);
        }
        /// <summary>
        /// Copies the track's identity, password and limit values. It then derives the newer
        /// string-valued function limits from the older print and send flags.
        /// </summary>
        public static CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting source, ref CTrackSetting dest)
        {
            if (dest == null)
            {
                dest = new CTrackSetting();
            }

            // Nested objects on dest, such as TotalPrint, BwPrint, ColorPrint, ColorSend and
            // BoxNumberLimit, are written in place, not replaced.
            CTrackSetting oDestTrackSetting = dest;
            oDestTrackSetting.TrackID = source.TrackID;
            oDestTrackSetting.TrackType = source.TrackType;
            oDestTrackSetting.TrackName = source.TrackName;
            oDestTrackSetting.TrackInfo = source.TrackInfo;
            oDestTrackSetting.EnableTrackPassword = source.EnableTrackPassword;
            oDestTrackSetting.TrackPassword = source.TrackPassword;

            CTotalPrint oDesttotalPrint = oDestTrackSetting.TotalPrint;
            oDesttotalPrint.Limit = source.TotalPrint.Limit;
            oDesttotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            CBwPrint oDestbwPrint = oDestTrackSetting.BwPrint;
            oDestbwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            oDestbwPrint.IsPrint = source.BwPrint.IsPrint;
            oDestbwPrint.Limit = source.BwPrint.Limit;

            CColorPrint oDestcolorPrint = oDestTrackSetting.ColorPrint;
            oDestcolorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            oDestcolorPrint.IsPrint = source.ColorPrint.IsPrint;
            oDestcolorPrint.Limit = source.ColorPrint.Limit;

            oDestTrackSetting.ColorSend.IsSend = source.ColorSend.IsSend;
            CTrackBoxLimit oDestBoxNumberList = oDestTrackSetting.BoxNumberLimit;
            oDestBoxNumberList.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            oDestBoxNumberList.Limit = source.BoxNumberLimit.Limit;
            // Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied exactly as
            // given.
            oDestBoxNumberList.LimitOn = source.BoxNumberLimit.LimitOn;
            oDestBoxNumberList.LimitValue = source.BoxNumberLimit.LimitValue;


            CFunctionLimit oDestfunctionLimit = oDestTrackSetting.FunctionLimit;
            // Copy, print-send and print share one level taken from the two print flags. Both true
            // gives All, black-and-white only gives BlackOnly, colour only gives All, and neither
            // gives Off.
            if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                oDestfunctionLimit.EnableCopy2 = "All";
                oDestfunctionLimit.EnablePrintSend2 = "All";
                oDestfunctionLimit.EnablePrint2 = "All";
            }
            else if (!source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                oDestfunctionLimit.EnableCopy2 = "BlackOnly";
                oDestfunctionLimit.EnablePrintSend2 = "BlackOnly";
                oDestfunctionLimit.EnablePrint2 = "BlackOnly";
            }
            else if (source.ColorPrint.IsPrint && !source.BwPrint.IsPrint)
            {
                oDestfunctionLimit.EnableCopy2 = "All";
                oDestfunctionLimit.EnablePrintSend2 = "All";
                oDestfunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                oDestfunctionLimit.EnableCopy2 = "Off";
                oDestfunctionLimit.EnablePrintSend2 = "Off";
                oDestfunctionLimit.EnablePrint2 = "Off";
            }
            // Fax send and scan depend only on ColorSend: true gives All and false gives
            // BlackOnly. This path never sets them to Off.
            if (source.ColorSend.IsSend)
            {
                oDestfunctionLimit.EnableFaxSend2 = "All";
                oDestfunctionLimit.EnableScan2 = "All";
            }
            else
            {
                oDestfunctionLimit.EnableFaxSend2 = "BlackOnly";
                oDestfunctionLimit.EnableScan2 = "BlackOnly";
            }
            // Both custom patterns are switched off regardless of the source values.
            oDestTrackSetting.CopyCustomPattern.IsEnable = false;
            oDestTrackSetting.ScanCustomPattern.IsEnable = false;
            return (dest);
        }
        /// <summary>
        /// TypeCounterコンバート
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            // Callers in this class pass a null dest, so a new counter is created for each
            // element. A non-null dest would be overwritten field by field.
            if (dest == null)
            {
                dest = new CTypeCounter();
            }

            CTypeCounter oCTypeCounter = dest;
            oCTypeCounter.CounterType = source.CounterType;
            oCTypeCounter.Count = source.Count;

            return (dest);
        }
        /// <summary>
        /// SizeCounterコンバート
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            // This follows the same pattern as ConvertTypeCounter, copying SizeCode and Count.
            if (dest == null)
            {
                dest = new CSizeCounter();
            }

            CSizeCounter oCSizeCounter = dest;
            oCSizeCounter.SizeCode = source.SizeCode;
            oCSizeCounter.Count = source.Count;

            return (dest);
        }
        #endregion
        #endregion
    }
}
