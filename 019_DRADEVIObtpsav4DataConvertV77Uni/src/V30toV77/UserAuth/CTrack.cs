/*
 * Converts track records from the version 3 data objects into the version 7.7 ones.
 * CreateCollection builds a new destination list by passing each source entry to ConvertItem with
 * no target, so every entry gets a fresh object. MoveCollection instead reuses existing
 * destination entries: it finds the slots at or after a start index that are flagged Modified or
 * Deleted, and fills them in order from source entries flagged Registered or Deleted. ConvertItem
 * does the per-record work, handing the settings to ConvertTrackSetting and each counter entry to
 * ConvertTypeCounter or ConvertSizeCounter.
 */
using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.Common;
using System;
using SourceType = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo;
using SourceCollectionType = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection;
using DestType = DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CTrackInfo;
using DestCollectionType = DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CTrackInfoCollection;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.UserAuth
{
    /// <summary>
    /// Has no fields; every member is static and works only on the objects passed in.
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// [STATIC]情報コレクションクラスのユーザー部署情報コレクションクラスのオブジェクトを作成します
        /// </summary>
        /// <param name="sourceList">srcクラスのユーザー部署情報コレクションクラスオブジェクト</param>
        /// <returns></returns>
        public static DestCollectionType CreateCollection(SourceCollectionType sourceList)
        {
            DestCollectionType retList = new DestCollectionType();
            foreach (SourceType source in sourceList)
            {
                // A null source entry makes ConvertItem return null, so a null is added at that
                // position and the output keeps the input's count and order.
                retList.Add(ConvertItem(source, null));
            }

            return retList;
        }

        //ConvertCollection中で参照している為staticで実装
        /// <summary>
        /// [STATIC]選択された項目の情報を入出力用のユーザー部署情報コレクションクラスのオブジェクトに移します
        /// </summary>
        /// <param name="sourceList">src入出力向けのユーザー部署情報コレクションクラスのオブジェクト</param>
        /// <param name="destList">destユーザー部署情報コレクションクラスのオブジェクト</param>
        /// <returns></returns>
        public static Int32 MoveCollection(SourceCollectionType sourceList, ref DestCollectionType destList, int intStartIndex)
        {
            // idx collects the destination positions that may be overwritten; it starts null and
            // grows by one element per match, so its length always equals loop.
            int[] idx = null;
            int loop = 0;
            int numConv = 0;
            // A start index past the last entry converts nothing and returns 0.
            if (intStartIndex <= destList.Count -1)
            {
                // Entries with any other flag are left untouched and do not count as slots.
                for (int i = intStartIndex; i <= destList.Count - 1; i++)
                {
                    switch (destList[i].EditFlag)
                    {
                        case DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Modified:
                        case DRADEVIO.bt.psa.v4.DataObjectV77.Device.Common.CEnumDefine.EEditFlag.Deleted:
                            // Array.Resize on a null array allocates a new one, so the first match
                            // needs no separate allocation.
                            Array.Resize(ref idx, loop + 1);
                            idx[loop] = i;
                            loop++;
                            break;
                    }
                }
                
                // For example, with five destination entries, start index 1 and flags at positions
                // 1 to 4 of Modified, another flag, Deleted and Modified, idx becomes [1, 3, 4]
                // and loop is 3. The first three Registered or Deleted source entries are then
                // written into positions 1, 3 and 4, and 3 is returned.
                if (loop > 0)//値が入っていたらコンバートする
                {
                    foreach (SourceType source in sourceList)
                    {
                        if (numConv >= loop)
                            break;
                        // Source entries with other flags use no slot. If there are fewer
                        // qualifying sources than slots, the remaining slots keep their old
                        // contents and the return value is below loop.
                        switch (source.EditFlag)
                        {
                            case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                // The move stops once every collected slot is filled.
                                ConvertItem(source, destList[idx[numConv]]);
                                numConv++;
                                break;
                        }
                    }
                }
            }
            // The result is the number of destination slots actually overwritten, never more than
            // the number collected.
            return numConv;
        }
        //ConvertCollection中で参照している為staticで実装
        /// <summary>
        /// [STATIC]ユーザー部署情報クラスのオブジェクトを別のユーザー部署情報クラスのオブジェクトにコピーします
        /// </summary>
        /// <param name="source">srcのユーザー部署情報クラスのオブジェクト</param>
        /// <param name="dest">destユーザー部署情報クラスのオブジェクト</param>
        public static DestType ConvertItem(SourceType source, DestType dest)
        {
            // A null source yields null and leaves dest unchanged. Otherwise a null dest is
            // replaced by a new object, and a non-null dest is updated in place and returned.
            if (source == null) return null;
            if (dest == null) dest = new DestType();

            DestType destInstance = dest;

            // The null target makes ConvertTrackSetting allocate a new setting, so any
            // TrackSetting already on dest is replaced, not merged. ConvertTrackSetting reads
            // source.TrackSetting's members directly, so each source record must carry a setting.
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTrackSetting destUserInfo = null;
            destInstance.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref destUserInfo);
            // Without a source counter, dest keeps its existing TrackCounter; otherwise a new
            // counter object replaces it.
            if (source.TrackCounter != null)
            {
                destInstance.TrackCounter = new DataObjectV77.Device.UserAuth.Parameter.CTrackCounter();
                // sourceInstance refers to the newly created destination counter, which the
                // following lines fill from source.TrackCounter.
                var sourceInstance = destInstance.TrackCounter;

                sourceInstance.TrackID = source.TrackCounter.TrackID;
                sourceInstance.TrackType = source.TrackCounter.TrackType;

                int i = 0;

                // Each of the five counter lists is rebuilt as a new collection and filled in
                // source order. An empty source list gives an empty, non-null destination list,
                // and the source lists must be non-null.
                sourceInstance.TotalCounterList = new DataObjectV77.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                {
                    // A fresh null target on each pass makes ConvertTypeCounter allocate a
                    // separate object per entry, so no two list items share an instance.
                    DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter destUserInfoWork = null;
                    var generateVariable = ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref destUserInfoWork);
                    sourceInstance.TotalCounterList.Add(generateVariable);
                }
                sourceInstance.CopyCounterList = new DataObjectV77.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter destUserInfoWork = null;
                    sourceInstance.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref destUserInfoWork));
                }
                sourceInstance.PrintCounterList = new DataObjectV77.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter destUserInfoWork = null;
                    sourceInstance.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref destUserInfoWork));
                }
                sourceInstance.ScanFaxCounterList = new DataObjectV77.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter destUserInfoWork = null;
                    sourceInstance.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref destUserInfoWork));
                }

                sourceInstance.TotalSizeCounterList = new DataObjectV77.Device.UserAuth.Parameter.CSizeCounterCollection();
                for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                {
                    DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter destUserInfoWork = null;
                    sourceInstance.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref destUserInfoWork));
                }
            }
            // The edit flag is translated, not copied, because source and destination use
            // different CEnumDefine.EEditFlag enum types.
            destInstance.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            destInstance.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        /// <summary>
        /// Copies the track's identity, password and limit values into dest and derives the
        /// string-valued function limits from the old print and send flags. A null dest is replaced
        /// by a new object through the ref parameter.
        /// </summary>
        public static DataObjectV77.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV77.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            if (dest == null) dest = new DataObjectV77.Device.UserAuth.Parameter.CTrackSetting();
            var destInstance = dest;
            destInstance.TrackID = source.TrackID;
            destInstance.TrackType = source.TrackType;
            destInstance.TrackName = source.TrackName;
            destInstance.TrackInfo = source.TrackInfo;
            destInstance.EnableTrackPassword = source.EnableTrackPassword;
            destInstance.TrackPassword = source.TrackPassword;
            {
                // These blocks write into nested objects already present on dest and read nested
                // objects on source, so both must exist before the call.
                var withBlock = destInstance.TotalPrint;
                withBlock.Limit = source.TotalPrint.Limit;
                withBlock.IsLimitOn = source.TotalPrint.IsLimitOn;
            }
            {
                var withBlock = destInstance.BwPrint;
                withBlock.IsLimitOn = source.BwPrint.IsLimitOn;
                withBlock.IsPrint = source.BwPrint.IsPrint;
                withBlock.Limit = source.BwPrint.Limit;
            }
            {
                var withBlock = destInstance.ColorPrint;
                withBlock.IsLimitOn = source.ColorPrint.IsLimitOn;
                withBlock.IsPrint = source.ColorPrint.IsPrint;
                withBlock.Limit = source.ColorPrint.Limit;
            }
            {
                var withBlock = destInstance.ColorSend;
                withBlock.IsSend = source.ColorSend.IsSend;
            }
            {
                var withBlock = destInstance.BoxNumberLimit;
                withBlock.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                withBlock.Limit = source.BoxNumberLimit.Limit;
                withBlock.LimitOn = source.BoxNumberLimit.LimitOn;
                withBlock.LimitValue = source.BoxNumberLimit.LimitValue;
            }

            //元(3.0)にも3.x、4.0、4.0.1のビューがあるが3.0からの流用の場合はNew3系を引き継ぐ
            //全項目でコンバートの必要がある
            {
                // The three print-type values follow colour printing first. Colour allowed gives
                // "All" whether or not black and white is, black and white alone gives
                // "BlackOnly", and neither gives "Off". For example, ColorPrint.IsPrint false with
                // BwPrint.IsPrint true sets all three to "BlackOnly".
                DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CFunctionLimit withBlock = destInstance.FunctionLimit;

                if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
                {
                    withBlock.EnableCopy2 = "All";
                    withBlock.EnablePrintSend2 = "All";
                    withBlock.EnablePrint2 = "All";
                }
                else if (source.ColorPrint.IsPrint == false && source.BwPrint.IsPrint)
                {
                    withBlock.EnableCopy2 = "BlackOnly";
                    withBlock.EnablePrintSend2 = "BlackOnly";
                    withBlock.EnablePrint2 = "BlackOnly";
                }
                else if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint == false)
                {
                    withBlock.EnableCopy2 = "All";
                    withBlock.EnablePrintSend2 = "All";
                    withBlock.EnablePrint2 = "All";
                }
                else
                {
                    withBlock.EnableCopy2 = "Off";
                    withBlock.EnablePrintSend2 = "Off";
                    withBlock.EnablePrint2 = "Off";
                }

                // Fax send and scan never become "Off" here; without colour sending they get
                // "BlackOnly".
                if (source.ColorSend.IsSend)
                {
                    withBlock.EnableFaxSend2 = "All";
                    withBlock.EnableScan2 = "All";
                }
                else
                {
                    withBlock.EnableFaxSend2 = "BlackOnly";
                    withBlock.EnableScan2 = "BlackOnly";
                }
            }
            {
                // Both custom patterns are disabled whatever dest held before.
                var customPattern = destInstance.CopyCustomPattern;
                customPattern.IsEnable = false;
            }
            {
                var customPattern = destInstance.ScanCustomPattern;
                customPattern.IsEnable = false;
            }

            return dest;
        }

        /// <summary>
        /// Copies the counter type and count. A null dest is allocated through the ref parameter,
        /// so the caller's variable and the return value refer to the same object.
        /// </summary>
        public static DataObjectV77.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV77.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null) dest = new DataObjectV77.Device.UserAuth.Parameter.CTypeCounter();
            var destInstance = dest;

            destInstance.CounterType = source.CounterType;
            destInstance.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// Works like ConvertTypeCounter but for size counters, copying the size code and count.
        /// </summary>
        public static bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter source, ref bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null) dest = new DataObjectV77.Device.UserAuth.Parameter.CSizeCounter();
            var destInstance = dest;

            destInstance.SizeCode = source.SizeCode;
            destInstance.Count = source.Count;

            return dest;
        }
    }
}
