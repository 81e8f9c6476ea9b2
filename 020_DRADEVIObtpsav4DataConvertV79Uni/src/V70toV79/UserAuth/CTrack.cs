
/*
 * Converts V70 track records into V79 records, either as a new collection or by overwriting chosen
 * records of an existing V79 collection. Both collection methods route each record through
 * ConvertItem. ConvertItem takes a newly built setting from ConvertTrackSetting and, when the
 * source has a counter, rebuilds its five counter lists with ConvertTypeCounter and
 * ConvertSizeCounter. IsMonochrome is passed down to ConvertTrackSetting, where it controls how
 * the "BlackOnly" copy and print modes are carried over. GetEditFlag comes in through the static
 * using of the V70toV79 common class.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V70toV79.UserAuth
{
    using static DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V70toV79.Common.CCommon;


    public class CTrack
    {

#region CreateCollection

        /// <summary>
        /// 追跡情報リストの新規作成
        /// </summary>
        /// <param name="sourceList"></param>
        public static DataObjectV79.Device.UserAuth.CTrackInfoCollection CreateCollection(DataObjectV70.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {

            // One new V79 record is appended per source record, in source order, so the counts
            // match. An empty source gives an empty list, and a null source entry is added as
            // null.
            DataObjectV79.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV79.Device.UserAuth.CTrackInfoCollection();

            foreach (DataObjectV70.Device.UserAuth.CTrackInfo value in sourceList)
            {
                destList.Add(ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CTrackInfo)value, null, IsMonochrome));
            }

            return destList;
        }

#endregion

#region MoveCollection

        /// <summary>
        /// 追跡情報リストの反映
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        public static int MoveCollection(DataObjectV70.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV79.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {

            // arrAddIndex holds the destination slots to overwrite, and intAddIndex holds its
            // length. intSourceIndex counts the source records written so far and is also the
            // return value.
            int[] arrAddIndex = null;
            int intAddIndex = 0;
            int intSourceIndex = 0;
            int i = default(int);

                //押し出されるレコードがある場合
                if (intStartIndex <= destList.Count - 1)
                {
                    //押し出された数を求める
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        // Only destination records flagged Appended or Registered are collected as
                        // targets; records with any other flag are skipped.
                        switch (destList[i].EditFlag)
                        {
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:

                                System.Array.Resize(ref arrAddIndex, intAddIndex + 1);
                                arrAddIndex[intAddIndex] = i;

                                //追加数アップ
                                intAddIndex += 1;
                            break;
                        }
                    }

                    //追加がある場合
                    if (intAddIndex > 0)
                    {
                        foreach (DataObjectV70.Device.UserAuth.CTrackInfo value in sourceList)
                        {
                            // Stops once every collected slot is filled. If the source has fewer
                            // qualifying records than there are slots, the remaining slots are
                            // left as they were.
                            if (intSourceIndex >= intAddIndex)
                            {
                                break;
                            }
                            // Source records flagged Registered or Deleted are copied, matched in
                            // order to the collected slots. Example: destination flags Registered,
                            // Modified, Appended at indices 1 to 3, with start 1, give slots [1,
                            // 3]. Source flags Appended, Registered, Deleted, Registered then send
                            // the second source record to dest[1] and the third to dest[3], and
                            // the method returns 2.
                            switch (value.EditFlag)
                            {
                                case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted:
                                    ConvertItem((DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CTrackInfo)value, destList[arrAddIndex[intSourceIndex]], IsMonochrome);
                                    //追加インデックスアップ
                                    intSourceIndex = intSourceIndex + 1;
                                break;
                            }
                        }
                    }
                }

            // Returns 0 when the start index lies past the end of the destination or when no slot
            // qualified.
            return intSourceIndex;
        }

#endregion
#region ConvertItem

        /// <summary>
        /// 追跡情報の反映
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        public static DataObjectV79.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV70.Device.UserAuth.CTrackInfo source, DataObjectV79.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
        {

            // A null source gives a null result, with no destination created.
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new DataObjectV79.Device.UserAuth.CTrackInfo();
            }

                // Passing a null reference makes ConvertTrackSetting allocate a new setting, so a
                // reused destination record loses its previous setting object.
                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, IsMonochrome);

                // Without a source counter, dest keeps whatever TrackCounter it already had.
                if (source.TrackCounter != null)
                {

                    // A new counter object replaces any counter already on dest before the lists
                    // are rebuilt.
                    dest.TrackCounter = new DataObjectV79.Device.UserAuth.Parameter.CTrackCounter();

                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                        int i = 0;

                        // Each counter list starts empty and receives one converted entry per
                        // source entry, in the same order. A fresh null reference per call makes
                        // every entry a separate new object.
                        dest.TrackCounter.TotalCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();

                        for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                        }

                        dest.TrackCounter.CopyCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();

                        for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                        }

                        dest.TrackCounter.PrintCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();

                        for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                        }

                        dest.TrackCounter.ScanFaxCounterList = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounterCollection();

                        for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                        }

                        // Size counters follow the same pattern as the type counters, using
                        // ConvertSizeCounter.
                        dest.TrackCounter.TotalSizeCounterList = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounterCollection();

                        for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                        }
                }

                // GetEditFlag here is the V70toV79 version, brought in by the static using at the
                // top.
                dest.EditFlag = GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

#endregion
#region ConvertSetting

        /// <summary>
        /// 追跡設定情報の反映
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        public static DataObjectV79.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV70.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV79.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
        {

            // A non-null dest passed through the ref is filled in place; otherwise a new setting
            // is created and returned both ways. A null source throws on the first member read.
            if (dest == null)
            {
                dest = new DataObjectV79.Device.UserAuth.Parameter.CTrackSetting();
            }

                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;
                dest.AccountStop = source.AccountStop;
                    // The nested limit objects are written through rather than replaced, so dest
                    // must already hold TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit
                    // and FunctionLimit instances.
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
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;
                    // Colour targets copy the copy, print and print-send modes unchanged. For
                    // monochrome targets, "BlackOnly" becomes "All" and every other value passes
                    // through; for example, an EnablePrint2 of "BlackOnly" becomes "All".
                    if (!IsMonochrome)
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }
                    else
                    {
                        if (source.FunctionLimit.EnableCopy2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnableCopy2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        }
                        if (source.FunctionLimit.EnablePrint2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnablePrint2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        }
                        if (source.FunctionLimit.EnablePrintSend2 == "BlackOnly")
                        {
                            dest.FunctionLimit.EnablePrintSend2 = "All";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                        }
                    }
                    // Scan and fax-send modes are copied as they are, whatever the value of
                    // IsMonochrome.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

            return dest;
        }

#endregion
#region ConvertCounter

        /// <summary>
        /// タイプカウンターの反映
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        public static DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV70.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // A null dest is replaced by a new counter, which is also passed back through the ref;
            // otherwise the given counter is overwritten and returned.
            if (dest == null)
            {
                dest = new DataObjectV79.Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }
        /// <summary>
        /// サイズカウンターの反映
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        public static DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV70.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Copies the size code and count, with the same allocation rule as ConvertTypeCounter.
            if (dest == null)
            {
                dest = new DataObjectV79.Device.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }
#endregion
    }
}
