


/*
 * Converts V79 track records into V67 ones. CreateCollection builds a new V67 list, and
 * MoveCollection overwrites selected entries of an existing list. Both call ConvertItem for each
 * item. ConvertItem builds the setting block with ConvertTrackSetting, rebuilds the five counter
 * lists with ConvertTypeCounter and ConvertSizeCounter, and maps the flag through the V67
 * CCommon.GetEditFlag. The monochrome flag and the app option only affect ConvertTrackSetting.
 * Nothing is shared between calls.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV67.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV67.Common;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

    public class CTrack
    {
        /// <summary>
        /// 新規にDestListを作成・変換する
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV67.Device.UserAuth.CTrackInfoCollection CreateCollection(CTrackInfoCollection sourceList, CAppOption oAppOption, bool IsMonochrome)
        {
            // Passing a null destination makes every element a new object, in source order. A null
            // source item adds a null entry, and an empty source gives an empty list.
            DataObjectV67.Device.UserAuth.CTrackInfoCollection destList = new DataObjectV67.Device.UserAuth.CTrackInfoCollection();
            foreach (CTrackInfo it in sourceList)
            {
                destList.Add(ConvertItem(it, null, oAppOption, IsMonochrome));
            }
            return destList;
        }
        /// <summary>
        /// DestにSourceを上書きする(Add/Modの場合のみ)：変換のみ
        /// 更新された数を返す。
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <param name="intStartIndex"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static int MoveCollection(CTrackInfoCollection sourceList, ref DataObjectV67.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, CAppOption oAppOption, bool IsMonochrome)
        {
            // Destination slots are the indexes from intStartIndex onward whose V67 flag is
            // Modified or Appended. Source items flagged Registered, Added or Edited fill those
            // slots in order. Example: destination flags [Registered, Appended, Modified] with
            // intStartIndex 1 give slots [1, 2]. Source flags [Added, Deleted, Edited, Registered]
            // then write source 0 into destination 1 and source 2 into destination 2, skip source
            // 3, and return 2.
            int[] iCurrent = null;
            int intIndex = 0;
            int intCounter = 0;
                // Nothing is written and 0 is returned when intStartIndex is past the last index.
                if (intStartIndex <= destList.Count - 1)
                {
                    for (int i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        switch (destList[i].EditFlag)
                        {
                            case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified:
                            case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended: // 変更、追加
                                // Array.Resize creates the array on the first match and then grows
                                // it by one each time, so iCurrent always has exactly intIndex
                                // entries.
                                System.Array.Resize(ref iCurrent, intIndex + 1);
                                iCurrent[intIndex] = i;
                                intIndex += 1;
                            break;
                        }
                    }
                    if (intIndex > 0)
                    {
                        // This loop runs only when at least one slot exists. Source items with
                        // other flags never consume a slot.
                        foreach (CTrackInfo itm in sourceList)
                        {
                            switch (itm.EditFlag)
                            {
                                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Added:
                                case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Edited: // 一覧表取得、追加、変更
                                    // This break exits only the switch, not the foreach. After the
                                    // last slot is filled, later source items are still visited
                                    // but not written, so intCounter never exceeds intIndex.
                                    if (intCounter >= intIndex) break;
                                    // The destination item is updated in place, so the list entry
                                    // changes without destList being reassigned.
                                    ConvertItem(itm, destList[iCurrent[intCounter]], oAppOption, IsMonochrome);
                                    intCounter += 1;
                                break;
                            }
                        }
                    }
                }
            return intCounter;
        }
        /// <summary>
        /// 基本データを変換する
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV67.Device.UserAuth.CTrackInfo ConvertItem(CTrackInfo source, DataObjectV67.Device.UserAuth.CTrackInfo dest, CAppOption oAppOption, bool IsMonochrome)
        {
            // A null source returns null without touching dest. A supplied dest is overwritten and
            // returned, and a null one is replaced by a new item.
            if (source == null) { return null; }

            if (dest == null) { dest = new DataObjectV67.Device.UserAuth.CTrackInfo(); }
                // The fresh null local makes ConvertTrackSetting build a new setting, so a reused
                // dest loses its old TrackSetting object. source.TrackSetting must be non-null,
                // because its fields are read directly.
                DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, oAppOption, IsMonochrome);

                // With no source counter block, dest.TrackCounter is left unchanged: null for a
                // new item, the previous counters for a reused one. Otherwise a new block is built
                // and every list starts empty before conversion.
                if (source.TrackCounter != null)
                {
                    dest.TrackCounter = new DataObjectV67.Device.UserAuth.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                        int index = 0;
                        dest.TrackCounter.TotalCounterList = new DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // A new null local is passed by ref on each pass, so each counter is a
                        // separate new object. Zero source entries leave an empty, non-null list.
                        for (index = 0; index <= source.TrackCounter.TotalCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList[index], ref refNull2));
                        }
                        dest.TrackCounter.CopyCounterList = new DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= source.TrackCounter.CopyCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList[index], ref refNull3));
                        }
                        dest.TrackCounter.PrintCounterList = new DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= source.TrackCounter.PrintCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList[index], ref refNull4));
                        }
                        dest.TrackCounter.ScanFaxCounterList = new DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= source.TrackCounter.ScanFaxCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[index], ref refNull5));
                        }
                        // Only the size list goes through the size-code converter.
                        dest.TrackCounter.TotalSizeCounterList = new DataObjectV67.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (index = 0; index <= source.TrackCounter.TotalSizeCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[index], ref refNull6));
                        }
                }
                // The flag and the clear request are written even when there is no counter block.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }
        /// <summary>
        /// 部門情報を変換する
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV67.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(CTrackSetting source, ref DataObjectV67.Device.UserAuth.Parameter.CTrackSetting dest, CAppOption oAppOption, bool IsMonochrome)
        {
            // A null dest is created and returned through both the ref and the return value. The
            // nested groups such as TotalPrint, BoxNumberLimit and FunctionLimit are written into
            // but never created here, so dest must already contain them.
            if (dest == null) { dest = new DataObjectV67.Device.UserAuth.Parameter.CTrackSetting(); }
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;
                dest.AccountStop = source.AccountStop;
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
                    // The downgrade happens only for a monochrome target when the option does not
                    // ask for colour. Then an exact "All" in copy, print or print-send becomes
                    // "BlackOnly", and other values pass through. Example: IsMonochrome true,
                    // option false and EnablePrint2 "All" give "BlackOnly"; with IsMonochrome
                    // false the value stays "All".
                    if (IsMonochrome == true && oAppOption.BulkFunctionConvertTrueIsColor == false)
                    {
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
                    // Scan and fax-send are copied as they are in every case.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
            return dest;
        }
        /// <summary>
        /// カウンター情報(TypeCounter)を変換する
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV67.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(CTypeCounter source, ref DataObjectV67.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // A null dest is created and assigned through the ref, so the caller's variable and
            // the return value refer to the same object. Only the counter type and the count are
            // copied.
            if (dest == null) { dest = new DataObjectV67.Device.UserAuth.Parameter.CTypeCounter(); }
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }
        /// <summary>
        /// カウンター情報(SizeCounter)を変換する
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV67.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(CSizeCounter source, ref DataObjectV67.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // This works like the type-counter conversion, but copies the size code and the count.
            if (dest == null) { dest = new DataObjectV67.Device.UserAuth.Parameter.CSizeCounter(); }
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }
    }
}
