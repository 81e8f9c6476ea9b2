// Written from the V79toV64 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV64.UserAuth
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
    using AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using V74 = DRADEVIO.bt.psa.v4;
    using V64 = DRADEVIO.bt.psa.v4;

    /// <summary>
    /// Converts user counter (track) entries from the V7.19 model to the V6.4 model, either
    /// building new objects or overwriting existing destination entries.
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// 設定（ユーザーカウンター）を新規作成
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換後コレクション</returns>
        public static V64.DataObjectV64.Device.UserAuth.CTrackInfoCollection CreateCollection(V74.DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList, AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // 戻り値
            V64.DataObjectV64.Device.UserAuth.CTrackInfoCollection objReturn = new V64.DataObjectV64.Device.UserAuth.CTrackInfoCollection();

            // Each entry is converted with a null dest, so ConvertItem allocates a new CTrackInfo
            // for it. For a null entry, ConvertItem returns null and that null is passed to Add.
            foreach (V74.DataObjectV719.Device.UserAuth.CTrackInfo tmp in sourceList)
            {
                objReturn.Add(ConvertItem(tmp, null, oAppOption, IsMonochrome));
            }

            return objReturn;
        }
        /// <summary>
        /// 設定（ユーザーカウンター）集合を変換
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <param name="destList">変換後（出力）</param>
        /// <param name="intStartIndex">変換開始位置</param>
        /// <returns>変換元設定（ユーザーカウンター）数</returns>
        public static int MoveCollection(V74.DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList, ref V64.DataObjectV64.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // intUpdateArr collects the destination positions to overwrite, and intUpdateCounter
            // counts them. intSourceCounter counts source entries written, which is the return
            // value.
            int[] intUpdateArr = null;
            int intUpdateCounter = 0;
            int intSourceCounter = 0;

            int index = default(int);

                // A start index past the last element, which includes any index on an empty
                // destList, returns 0 with no changes.
                if (intStartIndex > destList.Count - 1)
                {
                    // 不正なインデックスを示す場合、処理を終える
                    return 0;
                }

                // Only destination items flagged Modified are collected; Appended items are not,
                // unlike CAbbr.MoveCollection.
                for (index = intStartIndex; index <= destList.Count - 1; index++)
                {
                    switch (destList[index].EditFlag)
                    {
                        case V64.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified:
                            //削除以外は有効なインデックスかチェック
                            System.Array.Resize(ref intUpdateArr, intUpdateCounter + 1);
                            // Array.Resize on a null array creates one of the requested length, so
                            // the first hit yields a one-element array. Each later hit grows it by
                            // one and appends its position; for example, hits at 2 and 4 give [2,
                            // 4].
                            intUpdateArr[intUpdateCounter] = index;
                            intUpdateCounter += 1;
                        break;
                    }
                }

            // If no Modified destination item exists from intStartIndex on, there is nothing to
            // pair with, so 0 is returned.
            if (intUpdateCounter <= 0)
            {
                // 有効な変換が存在しない場合は、処理を終える
                return 0;
            }

            foreach (V74.DataObjectV719.Device.UserAuth.CTrackInfo tmp in sourceList)
            {
                switch (tmp.EditFlag)
                {
                    case V74.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                        // 有効な設定（ユーザーカウンター）なら・・・
                        if (intSourceCounter >= intUpdateCounter) break;
                        // Source entries flagged Modified are paired in order with the collected
                        // positions, and the existing destination object is overwritten in place.
                        // The break above leaves only the switch, so the loop keeps running, but
                        // every later Modified entry is skipped once all positions are used.
                        ConvertItem(tmp, destList[intUpdateArr[intSourceCounter]], oAppOption, IsMonochrome);
                        intSourceCounter += 1;
                    break;
                }
            }

            // Example: destination flags Registered, Modified, Modified from index 0 give
            // positions [1, 2]. Three Modified source entries fill positions 1 and 2, the third is
            // ignored, and 2 is returned.
            return intSourceCounter;
        }

        /// <summary>
        /// 設定（ユーザーカウンター）を設定
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換後（出力）</param>
        public static V64.DataObjectV64.Device.UserAuth.CTrackInfo ConvertItem(V74.DataObjectV719.Device.UserAuth.CTrackInfo source, V64.DataObjectV64.Device.UserAuth.CTrackInfo dest, AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // A null source yields null and leaves dest untouched.
            if ((source == null))
            {
                return null;
            }

            // With a non-null dest, the caller's object is updated in place, which MoveCollection
            // relies on.
            if ((dest == null))
            {
                dest = new V64.DataObjectV64.Device.UserAuth.CTrackInfo();
            }

                DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                // refNull1 is null, so ConvertTrackSetting builds a new CTrackSetting. The
                // previous TrackSetting object on dest is replaced, not updated.
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, oAppOption, IsMonochrome);

                // When the source has no counter data, dest.TrackCounter is left as it was, so an
                // existing destination keeps its old counters.
                if (source.TrackCounter != null)
                {
                    // The counter object and each of its lists are rebuilt from scratch, so no
                    // earlier counter entries survive on dest.
                    dest.TrackCounter = new V64.DataObjectV64.Device.UserAuth.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                        int index = 0;

                        dest.TrackCounter.TotalCounterList = new V64.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // Each list is copied element by element in source order. Every source
                        // list must be non-null, because its Count is read. A fresh null ref for
                        // each element makes ConvertTypeCounter allocate a new counter every time.
                        for (index = 0; index <= source.TrackCounter.TotalCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[index], ref refNull2));
                        }

                        dest.TrackCounter.CopyCounterList = new V64.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= source.TrackCounter.CopyCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[index], ref refNull3));
                        }

                        dest.TrackCounter.PrintCounterList = new V64.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= source.TrackCounter.PrintCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[index], ref refNull4));
                        }

                        dest.TrackCounter.ScanFaxCounterList = new V64.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= source.TrackCounter.ScanFaxCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[index], ref refNull5));
                        }

                        dest.TrackCounter.TotalSizeCounterList = new V64.DataObjectV64.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (index = 0; index <= source.TrackCounter.TotalSizeCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            // Size counters go through ConvertSizeCounter, which copies SizeCode
                            // and Count instead of CounterType and Count.
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[index], ref refNull6));
                        }
                }

                // EditFlag comes from the source through CCommon.GetEditFlag, so in MoveCollection
                // the overwritten entry takes the source's flag.
                dest.EditFlag = global::DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV64.Common.CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        /// <summary>
        /// 設定（ユーザーカウンター）を設定
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換後（出力）</param>
        public static V64.DataObjectV64.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(V74.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting source, ref V64.DataObjectV64.Device.UserAuth.Parameter.CTrackSetting dest, AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            // A null dest gets a new object, which is returned both through ref and as the result.
            if ((dest == null))
            {
                dest = new V64.DataObjectV64.Device.UserAuth.Parameter.CTrackSetting();
            }

                // source must be non-null, because its members are read with no check. Nested
                // limit objects such as TotalPrint, BwPrint, ColorPrint, BoxNumberLimit and
                // FunctionLimit are written into, not created, so dest must already hold them.
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;
                dest.AccountStop = source.AccountStop;

                //総印刷枚数制限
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
                    // The three colour-capable limits are downgraded only when the target is
                    // monochrome and the option does not treat the conversion as colour;
                    // oAppOption is read only when IsMonochrome is true. Example: with
                    // IsMonochrome true and the option false, EnableCopy2 "All" becomes
                    // "BlackOnly" while "Off" is copied unchanged. If either condition fails, all
                    // three values are copied as they are.
                    if (IsMonochrome && (!oAppOption.BulkFunctionConvertTrueIsColor))
                    {
                        // SUS代表機該当なし（カラー機）機能を白黒に変換した場合
                        if (source.FunctionLimit.EnableCopy2 == "All")
                        {
                            dest.FunctionLimit.EnableCopy2 = "BlackOnly";
                        }
                        else
                        {
                            dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        }

                        if (source.FunctionLimit.EnablePrint2 == "All")
                        {
                            dest.FunctionLimit.EnablePrint2 = "BlackOnly";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        }

                        if (source.FunctionLimit.EnablePrintSend2 == "All")
                        {
                            dest.FunctionLimit.EnablePrintSend2 = "BlackOnly";
                        }
                        else
                        {
                            dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                        }
                    }
                    else
                    {
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }

                    // Scan and fax send limits are copied unchanged in every case, monochrome or
                    // not.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;



            return dest;
        }

        /// <summary>
        /// データカウンターを設定
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換後（出力）</param>
        public static V64.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V74.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref V64.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            // The calls in ConvertItem always pass a null ref, so a new counter is made for each
            // element. Passing an existing counter would overwrite its two values in place.
            if (dest == null)
            {
                dest = new V64.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter();
            }

                dest.CounterType = source.CounterType;
                dest.Count = source.Count;

            return dest;
        }

        /// <summary>
        /// サイズカウンターを設定
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換後（出力）</param>
        public static V64.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V74.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref V64.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // As with ConvertTypeCounter, a null ref gets a new object. The calls in ConvertItem
            // always pass null, so each size counter is newly allocated.
            if (dest == null)
            {
                dest = new V64.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter();
            }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;

            return dest;
        }

    }
}
