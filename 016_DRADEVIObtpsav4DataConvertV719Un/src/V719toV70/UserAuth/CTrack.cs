// Written from the V79toV70 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV70.UserAuth
{
    using DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter;
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV70.Common;


    /// <summary>
    /// CTrack間の変換を行うクラス.
    /// </summary>
    public class CTrack
    {

#region  Method 

        /// <summary>
        /// CTrackInfoCollectionの変換を行います.
        /// </summary>
        /// <param name="sourceList">変換元CTrackInfoCollection</param>
        /// <param name="oAppOption">誘導システムオプション、資格フラグを保持するクラス</param>
        /// <param name="IsMonochrome">誘導モノクロ可否</param>
        /// <returns>変換後CTrackInfoCollection</returns>
        public static CTrackInfoCollection CreateCollection(DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            //nullだったら作る
            CTrackInfoCollection destList = new CTrackInfoCollection();

            // ConvertItem is given a null dest, so each source item becomes a new V70 CTrackInfo,
            // in source order. A null item makes ConvertItem return null, and that null is passed
            // to Add.
            foreach (DataObjectV719.Device.UserAuth.CTrackInfo source in sourceList)
            {
                destList.Add(ConvertItem(source, null, oAppOption, IsMonochrome));
            }

            // An empty sourceList gives an empty collection, not null.
            return destList;
        }

        /// <summary>
        /// CTrackInfoCollectionの変換を行います.
        /// </summary>
        /// <param name="sourceList">変換元CTrackInfoCollection</param>
        /// <param name="destList">変換後CTrackInfoCollection</param>
        /// <param name="intStartIndex">変換後CTrackInfoCollectionへの挿入インデックス</param>
        /// <param name="oAppOption">誘導システムオプション、資格フラグを保持するクラス</param>
        /// <param name="IsMonochrome">誘導モノクロ可否</param>
        /// <returns>変換した個数</returns>
        public static int MoveCollection(DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList, ref DataObjectV70.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            //変換する配列（重複分は除く）
            int[] targetIndex = null;
            //変換する配列の個数
            int targetCount = 0;
            //変換元のカウント
            int sourceCount = 0;
            //forの変数
            int i = default(int);

            //円滑にコーディングする為のダミー

                // Nothing is converted and 0 is returned when intStartIndex is past the last index
                // of destList.
                if (intStartIndex <= destList.Count - 1)
                {
                    //EditFlag = AddもしくはUpdateのTrackIDを探す
                    for (i = intStartIndex; i <= destList.Count - 1; i++)
                    {
                        //EditFlagの分岐
                        switch (destList[i].EditFlag)
                        {
                            // Only Appended and Modified entries from intStartIndex onward become
                            // targets. Entries before intStartIndex, and entries with any other
                            // flag such as Registered or Deleted, are never written.
                            case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified:

                                //EditFlag = AddもしくはUpdateだった場合、インデックスを配列に格納
                                System.Array.Resize(ref targetIndex, targetCount + 1);
                                // targetIndex grows by one slot per hit; Array.Resize creates the
                                // array on the first call, when it is still null. Indexes are
                                // stored in ascending order. Example: dest flags [Registered,
                                // Appended, Modified, Deleted] with intStartIndex 0 give
                                // targetIndex {1, 2} and targetCount 2.
                                targetIndex[targetCount] = i;

                                targetCount += 1;
                                break;
                            default:
                            break;
                        }
                    }

                    //変換する対象があった場合
                    if (targetCount > 0)
                    {
                        //変換元のEditFlagを見て変換する
                        foreach (DataObjectV719.Device.UserAuth.CTrackInfo source in sourceList)
                        {

                            // Source items are paired with targets by position: the n-th source
                            // item flagged Registered or Appended overwrites the n-th target.
                            // Items with any other flag use up no target.
                            switch (source.EditFlag)
                            {
                                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:

                                    //一個変換
                                    if (sourceCount >= targetCount) break;
                                    // The guard above leaves only the switch, not the foreach, so
                                    // once every target is filled the remaining source items are
                                    // still visited but not converted. Continuing the example,
                                    // sources [Appended, Deleted, Registered, Appended] write
                                    // dest[1] and dest[2], skip the last item, and return 2.
                                    // ConvertItem updates the existing dest object in place, so
                                    // its place in destList is kept and the return value can be
                                    // ignored.
                                    ConvertItem(source, destList[targetIndex[sourceCount]], oAppOption, IsMonochrome);

                                    sourceCount += 1;
                                    break;
                                default:
                                break;
                            }
                        }
                    }

                }


            // Number of dest entries overwritten, never more than targetCount. It is 0 when
            // intStartIndex is past the end, when no Appended or Modified target exists, or when
            // no source item is Registered or Appended.
            return sourceCount;

        }

        /// <summary>
        /// CTrackInfoの変換を行います.
        /// </summary>
        /// <param name="source">変換元CTrackInfo</param>
        /// <param name="dest">変換後CTrackInfo</param>
        /// <param name="oAppOption">誘導システムオプション、資格フラグを保持するクラス</param>
        /// <param name="IsMonochrome">誘導モノクロ可否</param>
        /// <returns>変換後CTrackInfo</returns>
        public static DataObjectV70.Device.UserAuth.CTrackInfo ConvertItem(DataObjectV719.Device.UserAuth.CTrackInfo source, DataObjectV70.Device.UserAuth.CTrackInfo dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            // A null source returns null and leaves any supplied dest untouched.
            if (source == null)
            {
                return null;
            }
            //nullだったら作る
            if (dest == null)
            {
                // When dest is supplied, as MoveCollection does, that same object is updated and
                // returned.
                dest = new DataObjectV70.Device.UserAuth.CTrackInfo();
            }


                //TrackSetting
                DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                // A null local is passed as dest, so dest.TrackSetting is always replaced by a
                // newly built object, even when dest already had one. source.TrackSetting must be
                // non-null, because ConvertTrackSetting reads its members directly.
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, oAppOption, IsMonochrome);
                //CounterInfo
                if (source.TrackCounter != null)
                {
                    // When source.TrackCounter is null this block is skipped and dest.TrackCounter
                    // keeps its previous value. On a supplied dest, that is its old counter.
                    dest.TrackCounter = new CTrackCounter();

                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                        int i = 0;

                        //TypeCounterTotal
                        dest.TrackCounter.TotalCounterList = new CTypeCounterCollection();
                        // Each counter list is rebuilt into a new collection, item by item in
                        // source order. An empty source list gives an empty collection, and the
                        // old lists of a supplied dest are dropped.
                        for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                        {
                            // Declared inside the loop so it is null on each pass and
                            // ConvertTypeCounter creates a new object per item. A reused non-null
                            // reference would make every added entry the same object, overwritten
                            // each time.
                            DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref refNull2));
                        }
                        //TypeCounterCopy
                        dest.TrackCounter.CopyCounterList = new CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref refNull3));
                        }
                        //TypeCounterPrint
                        dest.TrackCounter.PrintCounterList = new CTypeCounterCollection();
                        for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref refNull4));
                        }
                        //TypeCounter Scan Fax
                        dest.TrackCounter.ScanFaxCounterList = new CTypeCounterCollection();
                        // Scan and fax counters follow the same per-item rebuild as the total,
                        // copy and print lists above.
                        for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref refNull5));
                        }
                        //SizeCounterTotal
                        dest.TrackCounter.TotalSizeCounterList = new CSizeCounterCollection();
                        // Size counters are converted only for the total list, each into a new
                        // CSizeCounter.
                        for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref refNull6));
                        }
                        //SizeCounterCopy SizeCounterPrintはClearologue4.5までは受け取れる。


                }

                // The edit flag is mapped by name. A value without a matching case becomes the V70
                // zero value.
                dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
                //2019.9.24 履歴/ユーザー情報統計クリア追加
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            // This is either the caller's object updated in place or the new one created above.
            return dest;
        }

        /// <summary>
        /// TrackSetting変換を行います.
        /// </summary>
        /// <param name="source">変換元TrackSetting</param>
        /// <param name="dest">変換後TrackSetting</param>
        /// <param name="oAppOption">オプション情報</param>
        /// <param name="IsMonochrome">誘導モノクロ可否</param>
        /// <returns>変換後TrackSetting</returns>
        public static DataObjectV70.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DataObjectV719.Device.UserAuth.Parameter.CTrackSetting source, ref DataObjectV70.Device.UserAuth.Parameter.CTrackSetting dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            //nullだったら作る
            if (dest == null)
            {
                // Because dest is passed by ref, the caller's variable receives the new object.
                // ConvertItem always passes null, so it always gets a fresh setting.
                dest = new DataObjectV70.Device.UserAuth.Parameter.CTrackSetting();
            }

                // Scalar settings are copied directly. The nested objects below (TotalPrint,
                // BwPrint, ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit) are written
                // member by member rather than replaced, so they must already be non-null on both
                // source and dest.
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;
                dest.AccountStop = source.AccountStop;
                //TotalPrint
                    dest.TotalPrint.Limit = source.TotalPrint.Limit;
                    dest.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
                //BwPrint
                    dest.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
                    dest.BwPrint.IsPrint = source.BwPrint.IsPrint;
                    dest.BwPrint.Limit = source.BwPrint.Limit;
                //ColorPrint
                    dest.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
                    dest.ColorPrint.IsPrint = source.ColorPrint.IsPrint;
                    dest.ColorPrint.Limit = source.ColorPrint.Limit;
                //ColorSend
                dest.ColorSend.IsSend = source.ColorSend.IsSend;
                //BoxNumberLimit
                    dest.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                    dest.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit;
                    dest.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn;
                    dest.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue;
                //FunctionLimit
                    dest.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                    dest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                    dest.FunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                    dest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                    dest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                    dest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                    dest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;
                    dest.FunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload;
                    dest.FunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload;

                    // The copy, print and print-send restrictions are downgraded only when the
                    // target is monochrome and the option does not mark conversion as color. In
                    // every other case all three are copied unchanged.
                    if (IsMonochrome && !oAppOption.BulkFunctionConvertTrueIsColor)
                    {
                        // Only the exact, case-sensitive string "All" becomes "BlackOnly". "Off",
                        // "BlackOnly" or any other value is copied as is. For example, EnableCopy2
                        // "All" on a monochrome target becomes "BlackOnly".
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
                        // On color, or when the option marks conversion as color, the three values
                        // pass through even if they are "All".
                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }

                    // The scan and fax-send restrictions skip the monochrome adjustment and are
                    // always copied as they are.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

            // This is the same object the caller's ref variable now holds.
            return dest;
        }

        /// <summary>
        /// TypeCounter変換を行います.
        /// </summary>
        /// <param name="source">変換元TypeCounter</param>
        /// <param name="dest">変換後TypeCounter</param>
        /// <returns>変換後TypeCounter</returns>
        public static DataObjectV70.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV70.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            //nullだったら作る
            if (dest == null)
            {
                // A new object is created only when the caller passes null; otherwise the caller's
                // object is overwritten in place.
                dest = new DataObjectV70.Device.UserAuth.Parameter.CTypeCounter();
            }

                // Only the counter type and its count are carried over.
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// SizeCounter変換を行います.
        /// </summary>
        /// <param name="source">変換元SizeCounter</param>
        /// <param name="dest">変換後SizeCounter</param>
        /// <returns>変換後SizeCounter</returns>
        public static DataObjectV70.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV70.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            //nullだったら作る
            if (dest == null)
            {
                // As with type counters, a new object is created only for a null dest; otherwise
                // the caller's object is overwritten in place.
                dest = new DataObjectV70.Device.UserAuth.Parameter.CSizeCounter();
            }

                // Only the size code and its count are carried over.
                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }

#endregion //### Method ###############################################################################################

    }
}
