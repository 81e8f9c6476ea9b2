/*
 * Converts V34 track information, meaning each track's setting plus its usage counters, into V719
 * objects. CreateCollection builds a fresh V719 collection item by item. MoveCollection writes
 * qualifying source items into reusable slots of an existing V719 collection and reports how many
 * it filled. Both go through ConvertItem, which uses ConvertTrackSetting for the setting and
 * ConvertTypeCounter and ConvertSizeCounter for each counter entry. The per-function mode values
 * are derived from the V34 colour and monochrome permission flags.
 */
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V34toV719.Common;
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using System;
using DevCommon34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common;
using DevUserAuth34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth;
using DevUserAuth719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using Dev = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V34toV719.UserAuth
{
    /// <summary>
    /// トラック情報コンバートクラス
    /// </summary>
    public class CTrack
    {

        #region パブリックメソッド

        /// <summary>
        /// コレクション作成
        /// </summary>
        /// <param name="sourceList">コピー元</param>
        /// <returns>コピー先</returns>
        public static DevUserAuth719.CTrackInfoCollection CreateCollection(DevUserAuth34.CTrackInfoCollection sourceList)
        {
            DevUserAuth719.CTrackInfoCollection returnList = new DevUserAuth719.CTrackInfoCollection();
            foreach (CTrackInfo item in sourceList)
            {
                // Passing null as dest gives a new object for every item. A null item in the
                // source becomes a null entry in the result, because ConvertItem returns null for
                // it.
                returnList.Add(ConvertItem(item, null));
            }

            return returnList;
        }

        /// <summary>
        /// 指定反映
        /// </summary>
        /// <param name="sourceList">コピー元</param>
        /// <param name="destList">コピー先</param>
        /// <param name="intStartIndex">検索開始位置</param>
        /// <returns>コンバート送信数</returns>
        public static int MoveCollection(DevUserAuth34.CTrackInfoCollection sourceList, ref DevUserAuth719.CTrackInfoCollection destList, int intStartIndex)
        {
            // arr collects the positions of reusable slots in destList, intIdx counts those slots,
            // and returnValue counts the items written and is the result.
            int[] arr = null;
            int intIdx = 0;
            int returnValue = 0;

            // Free slots are searched only when the start index is not past the last element.
            // Otherwise nothing is written and 0 is returned.
            if (intStartIndex <= destList.Count - 1)
            {
                var _with1 = destList;
                //削除、追加、修正以外の場所を取得
                for (int i = intStartIndex; i <= (_with1.Count - 1); i++)
                {
                    // Slots flagged Deleted or Registered count as free. For example, with flags
                    // Registered, Modified, Deleted, Registered at positions 1 to 4 and a start
                    // index of 1, arr becomes [1, 3, 4] and intIdx becomes 3.
                    if (_with1[i].EditFlag == CEnumDefine.EEditFlag.Deleted || _with1[i].EditFlag == CEnumDefine.EEditFlag.Registered)
                    {
                        //配列サイズの再定義
                        int[] arrWork = arr;
                        // The array grows by one element per free slot and the earlier positions
                        // are copied across. The Math.Min there always comes out as the old
                        // array's length.
                        arr = new int[intIdx + 1];

                        if (arrWork != null)
                        {
                            Array.Copy(arrWork, arr, Math.Min(intIdx + 1, arrWork.Length));
                        }
                        arr[intIdx] = i;
                        intIdx += 1;
                    }
                }

                if (intIdx > 0)
                {

                    //IndexのみのListから、存在するIndexのみのListを作成する
                    foreach (CTrackInfo sourceItem in sourceList)
                    {
                        // Source flags are compared against the V34 enum, not the V719 one. Only
                        // items at or below Appended, or equal to Modified, are written; other
                        // items are skipped and do not use up a slot.
                        if (sourceItem.EditFlag <= DevCommon34.CEnumDefine.EEditFlag.Appended || sourceItem.EditFlag == DevCommon34.CEnumDefine.EEditFlag.Modified)
                        {
                            // Filling stops once every free slot is used, so returnValue never
                            // exceeds intIdx. With three slots and four qualifying items, the
                            // first three land in positions 1, 3 and 4 and 3 is returned. The slot
                            // objects are updated in place, so destList itself is never
                            // reassigned.
                            if (returnValue >= intIdx) break;
                            //Index×EditFlag(1単位)を指定IndexのObjectに変換
                            ConvertItem(sourceItem, _with1[(arr[returnValue])]);
                            returnValue += 1;
                        }
                    }
                }
            }
            return returnValue;
        }

        /// <summary>
        /// CTrackInfo:要素のみのコンバート
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns>コンバートEditFlg</returns>
        public static DevUserAuth719.CTrackInfo ConvertItem(CTrackInfo source, DevUserAuth719.CTrackInfo dest)
        {
            // A null source yields null and leaves any given dest untouched.
            if (source == null)
                return null;
            if (dest == null)
                dest = new DevUserAuth719.CTrackInfo();

            // objDest2 starts as null, so ConvertTrackSetting always builds a new setting. Any
            // TrackSetting dest already held is replaced rather than updated.
            DevUserAuth719.Parameter.CTrackSetting objDest2 = null;
            DevUserAuth719.CTrackInfo _with9 = dest;
            _with9.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref objDest2);

            // Without a source counter, dest keeps whatever TrackCounter it had, which matters for
            // the reused slots in MoveCollection. Otherwise a new counter is built and each of its
            // five lists is filled from the source.
            if (source.TrackCounter != null)
            {
                _with9.TrackCounter = new DevUserAuth719.Parameter.CTrackCounter();
                var _with10 = _with9.TrackCounter;
                _with10.TrackID = source.TrackCounter.TrackID;
                _with10.TrackType = source.TrackCounter.TrackType;

                int intIdx = 0;
                _with10.TotalCounterList = new DevUserAuth719.Parameter.CTypeCounterCollection();
                for (intIdx = 0; intIdx <= (source.TrackCounter.TotalCounterList.Count - 1); intIdx++)
                {
                    // A new null local on each pass makes ConvertTypeCounter create a new element
                    // each time, instead of overwriting and re-adding one object. The size-counter
                    // loop relies on the same pattern.
                    DevUserAuth719.Parameter.CTypeCounter objSourceAll = null;
                    _with10.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[intIdx], ref objSourceAll));
                }


                intIdx = 0;
                _with10.CopyCounterList = new DevUserAuth719.Parameter.CTypeCounterCollection();
                for (intIdx = 0; intIdx <= (source.TrackCounter.CopyCounterList.Count - 1); intIdx++)
                {
                    DevUserAuth719.Parameter.CTypeCounter objSourceAll = null;
                    _with10.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[intIdx], ref objSourceAll));
                }


                intIdx = 0;
                _with10.PrintCounterList = new DevUserAuth719.Parameter.CTypeCounterCollection();
                for (intIdx = 0; intIdx <= (source.TrackCounter.PrintCounterList.Count - 1); intIdx++)
                {
                    DevUserAuth719.Parameter.CTypeCounter objSourceAll = null;
                    _with10.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[intIdx], ref objSourceAll));
                }


                intIdx = 0;
                _with10.ScanFaxCounterList = new DevUserAuth719.Parameter.CTypeCounterCollection();
                for (intIdx = 0; intIdx <= (source.TrackCounter.ScanFaxCounterList.Count - 1); intIdx++)
                {
                    DevUserAuth719.Parameter.CTypeCounter objSourceAll = null;
                    _with10.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intIdx], ref objSourceAll));
                }

                intIdx = 0;
                _with10.TotalSizeCounterList = new DevUserAuth719.Parameter.CSizeCounterCollection();
                for (intIdx = 0; intIdx <= (source.TrackCounter.TotalSizeCounterList.Count - 1); intIdx++)
                {
                    DevUserAuth719.Parameter.CSizeCounter objSourceSize = null;
                    _with10.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intIdx], ref objSourceSize));
                }
            }

            // The edit flag is converted through CCommon.GetEditFlag, while the counter-clear
            // request is copied as is.
            _with9.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            _with9.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// CTrackSetting:要素のみのコンバート
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns>コンバートEditFlg</returns>
        public static Dev.CTrackSetting ConvertTrackSetting(CTrackSetting source, ref Dev.CTrackSetting dest)
        {
            // A null dest is replaced with a new object that the caller also receives through ref.
            // The nested objects such as TotalPrint, BoxNumberLimit and FunctionLimit are written
            // into, not created.
            if (dest == null)
                dest = new Dev.CTrackSetting();

            var _with11 = dest;
            _with11.TrackID = source.TrackID;
            _with11.TrackType = source.TrackType;
            _with11.TrackName = source.TrackName;
            _with11.TrackInfo = source.TrackInfo;
            _with11.EnableTrackPassword = source.EnableTrackPassword;
            _with11.TrackPassword = source.TrackPassword;
            {
                var _with12 = _with11.TotalPrint;
                _with12.Limit = source.TotalPrint.Limit;
                _with12.IsLimitOn = source.TotalPrint.IsLimitOn;
            }
            {
                var _with13 = _with11.BwPrint;
                _with13.IsLimitOn = source.BwPrint.IsLimitOn;
                _with13.IsPrint = source.BwPrint.IsPrint;
                _with13.Limit = source.BwPrint.Limit;
            }
            {
                var _with14 = _with11.ColorPrint;
                _with14.IsLimitOn = source.ColorPrint.IsLimitOn;
                _with14.IsPrint = source.ColorPrint.IsPrint;
                _with14.Limit = source.ColorPrint.Limit;
            }
            _with11.ColorSend.IsSend = source.ColorSend.IsSend;
            {
                var _with15 = _with11.BoxNumberLimit;
                _with15.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                _with15.Limit = source.BoxNumberLimit.Limit;
                _with15.LimitOn = source.BoxNumberLimit.LimitOn;
                _with15.LimitValue = source.BoxNumberLimit.LimitValue;
            }
            {
                // Only the mode fields of FunctionLimit are set here; its IsEnable flags keep
                // whatever dest held.
                var _with16 = _with11.FunctionLimit;
                // The print, print send and copy modes follow the colour and monochrome print
                // permissions. Colour allowed gives FUNC_ENABLE_ALL whether or not monochrome is,
                // monochrome only gives FUNC_ENABLE_BLACKONLY, and neither gives FUNC_COMMON_OFF.
                if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == true)
                {
                    _with16.EnableCopy2 = Dev.CFunctionLimit.FUNC_ENABLE_ALL;
                    _with16.EnablePrintSend2 = Dev.CFunctionLimit.FUNC_ENABLE_ALL;
                    _with16.EnablePrint2 = Dev.CFunctionLimit.FUNC_ENABLE_ALL;
                }
                else if (source.ColorPrint.IsPrint == false && source.BwPrint.IsPrint == true)
                {
                    _with16.EnableCopy2 = Dev.CFunctionLimit.FUNC_ENABLE_BLACKONLY;
                    _with16.EnablePrintSend2 = Dev.CFunctionLimit.FUNC_ENABLE_BLACKONLY;
                    _with16.EnablePrint2 = Dev.CFunctionLimit.FUNC_ENABLE_BLACKONLY;
                }
                else if (source.ColorPrint.IsPrint == true && source.BwPrint.IsPrint == false)
                {
                    _with16.EnableCopy2 = Dev.CFunctionLimit.FUNC_ENABLE_ALL;
                    _with16.EnablePrintSend2 = Dev.CFunctionLimit.FUNC_ENABLE_ALL;
                    _with16.EnablePrint2 = Dev.CFunctionLimit.FUNC_ENABLE_ALL;
                }
                else
                {
                    _with16.EnableCopy2 = Dev.CFunctionLimit.FUNC_COMMON_OFF;
                    _with16.EnablePrintSend2 = Dev.CFunctionLimit.FUNC_COMMON_OFF;
                    _with16.EnablePrint2 = Dev.CFunctionLimit.FUNC_COMMON_OFF;
                }
                // Fax send and scan are never switched off here. Colour send allowed gives
                // FUNC_ENABLE_ALL, and anything else gives FUNC_ENABLE_BLACKONLY.
                if (source.ColorSend.IsSend == true)
                {
                    _with16.EnableFaxSend2 = Dev.CFunctionLimit.FUNC_ENABLE_ALL;
                    _with16.EnableScan2 = Dev.CFunctionLimit.FUNC_ENABLE_ALL;
                }
                else
                {
                    _with16.EnableFaxSend2 = Dev.CFunctionLimit.FUNC_ENABLE_BLACKONLY;
                    _with16.EnableScan2 = Dev.CFunctionLimit.FUNC_ENABLE_BLACKONLY;
                }
            }
            // The copy and scan custom patterns are disabled on every conversion, whatever dest
            // held before.
            _with11.CopyCustomPattern.IsEnable = false;
            _with11.ScanCustomPattern.IsEnable = false;

            return dest;
        }

        /// <summary>
        /// CTypeCounter:要素のみのコンバート
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns>コンバートEditFlg</returns>
        public static DevUserAuth719.Parameter.CTypeCounter ConvertTypeCounter(DevUserAuth34.Parameter.CTypeCounter source, ref DevUserAuth719.Parameter.CTypeCounter dest)
        {
            // A non-null dest is overwritten in place, otherwise a new counter is created. Both
            // the type and the count are copied unchanged.
            if (dest == null)
                dest = new DevUserAuth719.Parameter.CTypeCounter();

            var _with17 = dest;
            _with17.CounterType = source.CounterType;
            _with17.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// CSizeCounter:要素のみのコンバート
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns>コンバートEditFlg</returns>
        public static DevUserAuth719.Parameter.CSizeCounter ConvertSizeCounter(DevUserAuth34.Parameter.CSizeCounter source, ref DevUserAuth719.Parameter.CSizeCounter dest)
        {
            // A non-null dest is overwritten in place, otherwise a new counter is created. The
            // size code and count are copied unchanged.
            if (dest == null)
                dest = new DevUserAuth719.Parameter.CSizeCounter();

            var _with18 = dest;
            _with18.SizeCode = source.SizeCode;
            _with18.Count = source.Count;

            return dest;
        }

        #endregion
    }
}
