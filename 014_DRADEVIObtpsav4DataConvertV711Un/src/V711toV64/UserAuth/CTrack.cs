
/*
 * Converts user-auth track records, each a track setting plus optional usage counters, from the
 * V711 data objects to the V64 data objects. CreateCollection builds a new V64 list from every
 * source item. MoveCollection instead writes source items into existing V64 entries flagged
 * Appended or Modified, pairing them in list order. Both go through ConvertItem, which builds the
 * setting with ConvertTrackSetting, rebuilds the counter lists with ConvertTypeCounter and
 * ConvertSizeCounter, and maps the edit flag with CCommon.GetEditFlag. The app option and the
 * monochrome flag only change how the copy, print and print-send limits are carried over.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV64.UserAuth
{
    using V711 = DRADEVIO.bt.psa.v4.DataObjectV711;
    using V64 = DRADEVIO.bt.psa.v4.DataObjectV64;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

    /// <summary>
    /// Holds no state; every member is static, so calls need no instance and share nothing between
    /// them.
    /// </summary>
    public class CTrack
    {

#region 追加・削除したコレクションを変換し、再格納する

        /// <summary>
        /// 追加したコレクションを作成する
        /// </summary>
        /// <returns>追加したコレクション</returns>
        public static V64.Device.UserAuth.CTrackInfoCollection CreateCollection(V711.Device.UserAuth.CTrackInfoCollection sourceList, CAppOption oAppOption, bool IsMonochrome)
        {

            // The new list keeps the source order, one converted entry per source item.
            V64.Device.UserAuth.CTrackInfoCollection destList = new V64.Device.UserAuth.CTrackInfoCollection();

            foreach (V711.Device.UserAuth.CTrackInfo item in sourceList)
            {
                // Passing null as dest makes ConvertItem create a new V64 object for each item;
                // for a null source item ConvertItem returns null, and that null is what gets
                // added.
                destList.Add(ConvertItem(item, null, oAppOption, IsMonochrome));
            }

            return destList;
        }

        /// <summary>
        /// 追加・削除したコレクションを変換し、再格納する
        /// </summary>
        /// <returns>変換したコレクション数</returns>
        public static int MoveCollection(V711.Device.UserAuth.CTrackInfoCollection sourceList, ref V64.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, CAppOption oAppOption, bool IsMonochrome)
        {

            // arrInfo will hold the destList indices of the slots that can be refilled, count is
            // its length, and sourceIndex counts the source items written and becomes the return
            // value.
            int index = default(int);
            int count = default(int);
            int[] arrInfo = null;

            count = 0;
            int sourceIndex = 0;
                // The scan runs only while intStartIndex is not past the last index of
                // destList. Otherwise nothing is refilled and 0 is returned.
                if (intStartIndex <= (destList.Count - 1))
                {
                    // 保留中のIndexコレクションを作成する
                    for (index = intStartIndex; index <= destList.Count - 1; index++)
                    {
                        // Only Appended or Modified entries are collected. Example: flags
                        // [Registered, Appended, Modified, Deleted] with intStartIndex 0 give
                        // arrInfo [1, 2] and count 2.
                        switch (destList[index].EditFlag)
                        {
                            case V64.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case V64.Device.Common.CEnumDefine.EEditFlag.Modified:

                                // arrInfo starts as null; Array.Resize then creates a one-element
                                // array, and later calls grow it by one while keeping the earlier
                                // indices.
                                System.Array.Resize(ref arrInfo, count + 1);
                                arrInfo[count] = index;
                                count = count + 1;

                            break;
                        }
                    }

                    // With no eligible slot, sourceList is never scanned and 0 is returned.
                    if (count > 0)
                    {
                        // コレクションを変換する
                        foreach (V711.Device.UserAuth.CTrackInfo item in sourceList)
                        {
                            switch (item.EditFlag)
                            {
                                // Only source items flagged Registered or Deleted are consumed;
                                // all other source items are skipped without using up a slot.
                                case V711.Device.Common.CEnumDefine.EEditFlag.Registered:
                                case V711.Device.Common.CEnumDefine.EEditFlag.Deleted:


                                    // This break leaves only the switch, not the foreach, so once
                                    // every slot is filled the remaining matching items are still
                                    // visited but ignored.
                                    if (sourceIndex >= count) break;
                                    // ConvertItem overwrites the existing V64 object in place, so
                                    // its return value is not needed. It also replaces the slot's
                                    // EditFlag with the mapped source flag, so a slot that was
                                    // Appended ends up Registered or Deleted.
                                    ConvertItem(item, destList[arrInfo[sourceIndex]], oAppOption, IsMonochrome);
                                    sourceIndex = sourceIndex + 1;

                                break;
                            }
                        }

                    }

                }

            // Returns the number of slots actually filled, not the number found. Example: 2
            // eligible slots and 3 matching source items return 2; 3 slots and 1 matching item
            // return 1.
            return sourceIndex;
        }
#endregion

        // 同じパラメタなのにデータ構成が異なる場合、またどうしても変換し
        // にくい場合はソース型をそのままにし、ディストのみ変換する(UnityV2Common.CNetworkPrint.ConvertNetworkPrintSettingParameter参照）

        //======================================================================================

        /// <summary>
        /// 個別アイテムを変換する
        /// </summary>
        ///<param name="source">ソースオブジェクト(V6.9)</param>
        ///<param name="dest">格納先オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static V64.Device.UserAuth.CTrackInfo ConvertItem(V711.Device.UserAuth.CTrackInfo source, V64.Device.UserAuth.CTrackInfo dest, CAppOption oAppOption, bool IsMonochrome)
        {

            // A null source returns null before anything is touched, so a dest passed in keeps its
            // old contents.
            if (source == null)
            {
                return null;
            }

            // CreateCollection always reaches this branch, while MoveCollection always supplies an
            // existing object to reuse.
            if (dest == null) { dest = new V64.Device.UserAuth.CTrackInfo(); }

            int index = default(int);
                DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                // refNull1 is null, so ConvertTrackSetting always builds a new setting object, and
                // any setting already on dest is replaced rather than updated.
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, dest: ref refNull1,  oAppOption: oAppOption,  IsMonochrome: IsMonochrome); //2018/02/21 #1256 add

                // When the source has no counter, dest.TrackCounter is left unchanged: a reused
                // dest keeps its previous counters.
                if (source.TrackCounter != null)
                {

                    // A new counter object replaces any existing one, so all five lists below are
                    // rebuilt from scratch rather than merged.
                    dest.TrackCounter = new V64.Device.UserAuth.Parameter.CTrackCounter();
                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;
                        index = 0;

                        dest.TrackCounter.TotalCounterList = new V64.Device.UserAuth.Parameter.CTypeCounterCollection();
                        // For an empty source list Count - 1 is -1, so the loop never runs and the
                        // new collection stays empty.
                        for (index = 0; index <= source.TrackCounter.TotalCounterList.Count - 1; index++)
                        {
                            // A fresh null reference for each element makes ConvertTypeCounter
                            // create a separate object per counter entry.
                            DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(  ConvertTypeCounter(source.TrackCounter.TotalCounterList[index], dest: ref refNull2));
                        }

                        dest.TrackCounter.CopyCounterList = new V64.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= source.TrackCounter.CopyCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(  ConvertTypeCounter(source.TrackCounter.CopyCounterList[index], dest: ref refNull3));
                        }

                        dest.TrackCounter.PrintCounterList = new V64.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= source.TrackCounter.PrintCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(  ConvertTypeCounter(source.TrackCounter.PrintCounterList[index], dest: ref refNull4));
                        }

                        dest.TrackCounter.ScanFaxCounterList = new V64.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (index = 0; index <= source.TrackCounter.ScanFaxCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(  ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[index], dest: ref refNull5));
                        }

                        // Size counters follow the same pattern but carry a SizeCode instead of a
                        // CounterType.
                        dest.TrackCounter.TotalSizeCounterList = new V64.Device.UserAuth.Parameter.CSizeCounterCollection();
                        for (index = 0; index <= source.TrackCounter.TotalSizeCounterList.Count - 1; index++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(  ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[index], dest: ref refNull6));
                        }

                }

                // Flags are mapped by name. A V711 value with no V64 counterpart becomes the
                // default value of the V64 enum.
                dest.EditFlag = UnityToUnity.V711toV64.Common.CCommon.GetEditFlag(source.EditFlag);
                // Set after the counters, so a counter-clear request travels with the item whether
                // or not a counter was present.
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }

        //======================================================================================

        /// <summary>
        /// 個別アイテムを変換する(CTrackSetting)
        /// </summary>
        ///<param name="source">ソースオブジェクト(V6.9)</param>
        ///<param name="dest">格納先オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static V64.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(V711.Device.UserAuth.Parameter.CTrackSetting source, ref V64.Device.UserAuth.Parameter.CTrackSetting dest, CAppOption oAppOption, bool IsMonochrome)
        {

            // Because dest is passed by ref, a newly created object is also stored in the caller's
            // variable; ConvertItem always passes null, so this branch always runs from there.
            if (dest == null) { dest = new V64.Device.UserAuth.Parameter.CTrackSetting(); }

                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;
                dest.AccountStop = source.AccountStop;

                    // Values are written into the nested objects dest already holds, such as
                    // TotalPrint and BwPrint, rather than into new ones, so those sub-objects must
                    // exist on dest before this point.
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

                    // Only a monochrome target with the option off downgrades color access.
                    // Example: EnableCopy2 "All" becomes "BlackOnly", while "Off" or any other
                    // string passes through unchanged. If the target is not monochrome or the
                    // option is on, all three values are copied as they are.
                    if (IsMonochrome &&  oAppOption.BulkFunctionConvertTrueIsColor == false)
                    {
                        //Monochrome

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
                        //外部アプリケーション指定が True (Polarisは"なし"が選択できないのでここに来る）

                        //  または
                        //Full color

                        dest.FunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                        dest.FunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                        dest.FunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;

                    }
                    // Scan and fax-send limits are copied unchanged in both branches, since the
                    // monochrome rule does not apply to them.
                    dest.FunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                    dest.FunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;
            return dest;
        }

        //======================================================================================

        /// <summary>
        /// 個別アイテムを変換する(CTypeCounter)
        /// </summary>
        ///<param name="source">ソースオブジェクト(V6.9)</param>
        ///<param name="dest">格納先オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static V64.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V711.Device.UserAuth.Parameter.CTypeCounter source, ref V64.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            //============================================
            //ID:20110351

            if (dest == null) { dest = new V64.Device.UserAuth.Parameter.CTypeCounter(); }

                // Copies the counter type and count as they are; a non-null dest passed in is
                // overwritten and returned as the same object.
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;
            return dest;
        }
        /// <summary>
        /// Mirrors ConvertTypeCounter for size counters: a null dest is replaced by a new object,
        /// which is also written back to the caller's variable and returned.
        /// </summary>
        public static V64.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V711.Device.UserAuth.Parameter.CSizeCounter source, ref V64.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            //============================================
            //ID:20110351

            if (dest == null) { dest = new V64.Device.UserAuth.Parameter.CSizeCounter(); }

                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;
            return dest;
        }
        //======================================================================================

    }
}
