/*
 * Converts track records, each a setting plus usage counters, from the older data objects into the
 * newer ones. CreateCollection builds a fresh destination list with one converted entry per source
 * entry. MoveCollection instead writes converted source entries into existing destination entries
 * flagged Modified or Deleted, pairing them in list order. ConvertItem does the per-record work:
 * ConvertTrackSetting derives the setting, ConvertTypeCounter and ConvertSizeCounter rebuild each
 * counter list, and the edit flag is mapped through CCommon.GetEditFlag. All methods are static
 * and share no state.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.UserAuth
{
    /// <summary>
    /// Track情報のコレクションクラスのCDataconvert
    /// </summary>
    public class CTrack
    {
        #region "Public static method"

        /// <summary>
        /// Track情報のコレクションクラスを生成
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // The result list holds entries in source order; an empty sourceList yields an empty
            // list.
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CTrackInfoCollection oCollection = new bt.psa.v4.DataObjectV716.Device.UserAuth.CTrackInfoCollection();

            foreach (DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo oItem in sourceList)
            {


                // Passing null as dest makes ConvertItem create a new entry; a null element in
                // sourceList comes back as null and is added as such.
                oCollection.Add(CTrack.ConvertItem(source: oItem, dest: null));
            }

            return oCollection;
        }

        /// <summary>
        /// Track情報のコレクションクラスの変更対象を最新データのコレクションにコピー
        /// </summary>
        /// <param name="sourceList">移動元list</param>
        /// <param name="destList">移動先list</param>
        /// <param name="intStartIndex">移動先検索開始位置</param>
        /// <returns>コピーした件数</returns>
        public static int MoveCollection(bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection sourceList, ref bt.psa.v4.DataObjectV716.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // Positions of destination entries that will receive converted data, in ascending
            // order; it stays null until the first edited entry is found.
            int[] intEditIndexArray = null;
            int intEditArrayCount = 0;  //編集済み配列の個数
            // Serves both as the cursor into intEditIndexArray and as the count of converted
            // entries returned at the end.
            int intEditedIndex = 0; //編集データ検索位置

            int intIndex;

            // destList is passed by ref but never reassigned, so the caller keeps the same list
            // and only its entries change.
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CTrackInfoCollection destList2 = destList;

            // The scan runs only when the start position is within the destination list. If the
            // start is past the last entry, or the list is empty, nothing is copied and 0 is
            // returned.
            if ((intStartIndex <= destList2.Count - 1))
            {

                // The first pass collects the positions from intStartIndex to the end whose flag
                // is Modified or Deleted; entries with other flags are left untouched. Example:
                // with intStartIndex 1 and flags at positions 1 to 4 of Modified, other, Deleted,
                // other, the array becomes {1, 3}.
                for (intIndex = intStartIndex; (intIndex <= destList2.Count - 1); intIndex++)
                {
                    switch (destList2[intIndex].EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            // Array.Resize allocates a new array when intEditIndexArray is null,
                            // and otherwise grows it by one slot per hit.
                            Array.Resize(array: ref intEditIndexArray, newSize: intEditArrayCount + 1);
                            intEditIndexArray[intEditArrayCount] = intIndex;
                            intEditArrayCount = (intEditArrayCount + 1);
                            break;
                        default:
                            break;
                    }
                }

                // With no edited positions the source list is not read at all and 0 is returned.
                if ((intEditArrayCount > 0))
                {
                    // The second pass pairs the nth qualifying source entry with the nth collected
                    // position. Continuing the example, source flags Registered, other, Modified,
                    // Deleted send the first entry into position 1 and the third into position 3.
                    // The loop then stops before the fourth and 2 is returned.
                    foreach (bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo oItem in sourceList)
                    {
                        // Stops once every collected position has received data, so surplus source
                        // entries are ignored.
                        if ((intEditedIndex >= intEditArrayCount))
                        {
                            break;
                        }
                        switch (oItem.EditFlag)
                        {
                            // Only entries flagged Registered, Modified or Deleted are converted;
                            // any other flag is skipped and uses up no destination position.
                            case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted:

                                DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CTrackInfoCollection oCollection = destList2;

                                // Converts in place into the existing destination object, so that
                                // list entry is updated rather than replaced. Source entries beyond
                                // the edited positions are not converted.
                                CTrack.ConvertItem(source: oItem, dest: oCollection[intEditIndexArray[intEditedIndex]]);

                                intEditedIndex = (intEditedIndex + 1);

                                break;
                            default: //nop
                                break;
                        }
                    }
                }
            }

            // The result is never larger than the number of collected positions, and is smaller
            // when the source has fewer qualifying entries.
            return intEditedIndex;
        }

        /// <summary>
        /// Track情報を最新データに変換
        /// </summary>
        /// <param name="source">変換するデータ</param>
        /// <param name="dest">変換先のデータ</param>
        /// <returns>変換後のデータ(変換元に情報なしの場合はnull)</returns>
        public static bt.psa.v4.DataObjectV716.Device.UserAuth.CTrackInfo ConvertItem(
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo source,
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CTrackInfo dest)
        {

            // A null source leaves dest untouched and returns null, even when dest was supplied.
            if ((source == null))
            {
                return null;
            }

            if ((dest == null))
            {
                dest = new bt.psa.v4.DataObjectV716.Device.UserAuth.CTrackInfo();
            }

            // Starting from null makes ConvertTrackSetting create a new setting, so any existing
            // TrackSetting on dest is replaced rather than updated.
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTrackSetting oTrackSetting = null;

            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CTrackInfo oDest = dest;
            oDest.TrackSetting = CTrack.ConvertTrackSetting(source: source.TrackSetting, dest: ref oTrackSetting);



            // When the source has no counter, the destination keeps whatever TrackCounter it
            // already had; for an entry updated by MoveCollection, that is its previous counter.
            if ((source.TrackCounter != null))
            {

                // A new counter object and new lists are always built, so the destination lists
                // end up with exactly the source's elements in the same order, with nothing left
                // from before.
                oDest.TrackCounter = new bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTrackCounter();
                DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTrackCounter oDest2 = oDest.TrackCounter;

                oDest2.TrackID = source.TrackCounter.TrackID;
                oDest2.TrackType = source.TrackCounter.TrackType;

                int intIndex = 0;
                oDest2.TotalCounterList = new bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();

                // Each element is converted into a fresh object because oDest3 starts null; the
                // same pattern repeats for the copy, print, scan-fax and size lists below.
                for (intIndex = 0; (intIndex <= source.TrackCounter.TotalCounterList.Count - 1); intIndex++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter oDest3 = null;
                    oDest2.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList[intIndex], ref oDest3));
                }

                oDest2.CopyCounterList = new bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (intIndex = 0; (intIndex <= source.TrackCounter.CopyCounterList.Count - 1); intIndex++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter oDest4 = null;
                    oDest2.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList[intIndex], ref oDest4));
                }

                oDest2.PrintCounterList = new bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (intIndex = 0; (intIndex <= source.TrackCounter.PrintCounterList.Count - 1); intIndex++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter oDest5 = null;
                    oDest2.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList[intIndex], ref oDest5));
                }

                oDest2.ScanFaxCounterList = new bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounterCollection();

                for (intIndex = 0; (intIndex <= source.TrackCounter.ScanFaxCounterList.Count - 1); intIndex++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter oDest6 = null;
                    oDest2.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intIndex], ref oDest6));
                }

                oDest2.TotalSizeCounterList = new bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounterCollection();

                for (intIndex = 0; (intIndex <= source.TrackCounter.TotalSizeCounterList.Count - 1); intIndex++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter oDest7 = null;
                    oDest2.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intIndex], ref oDest7));
                }
            }

            // The two object models use separate edit-flag enums, so the value is mapped rather
            // than assigned.
            oDest.EditFlag = DataConvertV716.UnityToUnity.V30toV716.Common.CCommon.GetEditFlag(source.EditFlag);

            oDest.IsExecuteCounterClear = source.IsExecuteCounterClear;


            // Returns the same object that was passed in as dest when one was given, so callers
            // may ignore the return value, as MoveCollection does.
            return dest;
        }  // end function 


        #region "Private method"

        /// <summary>
        /// Copies the identity, password and limit fields of a track setting, then derives the
        /// newer function-limit strings from the print and send flags; custom patterns are always
        /// switched off.
        /// </summary>
        public static bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            if ((dest == null))
            {
                dest = new bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTrackSetting();
            }

            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTrackSetting oDest = dest;

            oDest.TrackID = source.TrackID;
            oDest.TrackType = source.TrackType;
            oDest.TrackName = source.TrackName;
            oDest.TrackInfo = source.TrackInfo;

            oDest.EnableTrackPassword = source.EnableTrackPassword;
            oDest.TrackPassword = source.TrackPassword;

            // The limit values are written into the TotalPrint, BwPrint, ColorPrint, ColorSend and
            // BoxNumberLimit objects that dest already holds, so those members must be non-null on
            // dest, and source must carry all of them too.
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTotalPrint oDest2 = oDest.TotalPrint;
            oDest2.Limit = source.TotalPrint.Limit;
            oDest2.IsLimitOn = source.TotalPrint.IsLimitOn;

            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CBwPrint oDest3 = oDest.BwPrint;
            oDest3.IsLimitOn = source.BwPrint.IsLimitOn;
            oDest3.IsPrint = source.BwPrint.IsPrint;
            oDest3.Limit = source.BwPrint.Limit;

            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CColorPrint oDest4 = oDest.ColorPrint;
            oDest4.IsLimitOn = source.ColorPrint.IsLimitOn;
            oDest4.IsPrint = source.ColorPrint.IsPrint;
            oDest4.Limit = source.ColorPrint.Limit;

            oDest.ColorSend.IsSend = source.ColorSend.IsSend;

            // Both pairs, IsLimitOn with Limit and LimitOn with LimitValue, are carried over
            // unchanged.
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTrackBoxLimit oDest5 = oDest.BoxNumberLimit;
            oDest5.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            oDest5.Limit = source.BoxNumberLimit.Limit;
            oDest5.LimitOn = source.BoxNumberLimit.LimitOn;
            oDest5.LimitValue = source.BoxNumberLimit.LimitValue;

            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CFunctionLimit oFunctionLimit = oDest.FunctionLimit;

            // Copy, print-send and print share one result: "All" whenever color printing is
            // allowed, "BlackOnly" when only black printing is allowed, and "Off" when neither is.
            // For example, ColorPrint.IsPrint false with BwPrint.IsPrint true gives "BlackOnly"
            // for all three.
            if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)//Color印刷:True Black印刷:True
            {
                oFunctionLimit.EnableCopy2 = "All";
                oFunctionLimit.EnablePrintSend2 = "All";
                oFunctionLimit.EnablePrint2 = "All";
            }
            else if (source.ColorPrint.IsPrint == false && source.BwPrint.IsPrint)//Color印刷:False Black印刷:True
            {
                oFunctionLimit.EnableCopy2 = "BlackOnly";
                oFunctionLimit.EnablePrintSend2 = "BlackOnly";
                oFunctionLimit.EnablePrint2 = "BlackOnly";
            }
            else if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint == false)//Color印刷:True Black印刷:False
            {
                oFunctionLimit.EnableCopy2 = "All";
                oFunctionLimit.EnablePrintSend2 = "All";
                oFunctionLimit.EnablePrint2 = "All";
            }
            else//Color印刷:False Black印刷:False
            {
                oFunctionLimit.EnableCopy2 = "Off";
                oFunctionLimit.EnablePrintSend2 = "Off";
                oFunctionLimit.EnablePrint2 = "Off";
            }

            // Fax send and scan never become "Off" here: allowed color send gives "All", otherwise
            // "BlackOnly", independent of the print flags.
            if (source.ColorSend.IsSend)
            {
                oFunctionLimit.EnableFaxSend2 = "All";
                oFunctionLimit.EnableScan2 = "All";
            }
            else
            {
                oFunctionLimit.EnableFaxSend2 = "BlackOnly";
                oFunctionLimit.EnableScan2 = "BlackOnly";
            }

            // Custom patterns are disabled on every converted setting, whatever the source held.
            oDest.CopyCustomPattern.IsEnable = false;
            oDest.ScanCustomPattern.IsEnable = false;

            return dest;
        }  // end function 


        /// <summary>
        /// Copies the counter type and count into dest, creating it when null; the caller's
        /// variable receives the new object through ref.
        /// </summary>
        public static bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if ((dest == null))
            {
                dest = new bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter();
            }

            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter oDest = dest;
            oDest.CounterType = source.CounterType;
            oDest.Count = source.Count;

            return dest;
        }  // end function 


        /// <summary>
        /// Same as ConvertTypeCounter, but for per-size counters keyed by SizeCode.
        /// </summary>
        public static bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if ((dest == null))
            {
                dest = new bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter();
            }

            DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter oDest = dest;
            oDest.SizeCode = source.SizeCode;
            oDest.Count = source.Count;

            return dest;
        }  // end function 

        #endregion

        #endregion
    }  // end class 
}
