
/// <summary>機能関連付けクラス（変換）</summary>
/// <remarks></remarks>
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV521.UserAuth
{

    /// <summary>
    /// Shared helpers that convert V711 track (account) rows into V521 rows, either as fresh objects
    /// or by filling rows already present in a V521 list.
    /// </summary>
    public class CTrack
    {

#region  【CreateCollection】機能関連付け設定一覧を新規作成 

        /// <summary>
        /// [Function] 機能関連付けの一覧を新規作成する
        /// </summary>
        /// <param name="sourceList">変換元　機能関連付けの一覧</param>
        /// <returns>機能関連付けの一覧</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            // The result is a separate list; sourceList is only read, and an empty sourceList
            // returns an empty list.
            DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection oNewList = new DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfo oSource in sourceList)
            {
                // Passing null as dest makes ConvertItem build a new V521 row for each source row,
                // kept in source order; a null source row is added as a null entry because
                // ConvertItem returns null for it.
                oNewList.Add(ConvertItem(oSource, null, oAppOption, IsMonochrome));
            }

            return oNewList;

        }

#endregion

#region  【MoveCollection】相手一覧から自分の一覧へデータを移し変える(Namespace間) 

        /// <summary>
        /// [Function] 相手一覧から自分の一覧へデータを移し変える
        /// </summary>
        /// <param name="sourceList">移し変え元　機能関連付けの一覧</param>
        /// <param name="destList">移し変え先　機能関連付けの一覧</param>
        /// <param name="intStartIndex">移し変え先の開始行番号</param>
        /// <returns>機能関連付け過不足数</returns>
        /// <remarks></remarks>
        public static int MoveCollection(DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            // Collects, in ascending order, the indices of destination rows at or after
            // intStartIndex whose flag is Appended; these are the only rows this method writes to.
            // It stays null when none are found.
            int[] oDestArray = null;
            // Number of indices recorded in oDestArray, which is also the array's length after
            // each resize.
            int oDestArrayIndex = 0;
            // Counts source rows written so far; it picks the next recorded destination row and
            // becomes the return value.
            int intCount = 0;


                // Nothing is filled and 0 is returned when intStartIndex is past the last row
                // index. For example, with 5 rows, a start of 5 does nothing.
                if (intStartIndex <= destList.Count - 1)
                {

                    // ～Appendで終りの時→移し変え元のデータがない

                    // Destの高さを送り記号で送っている場合のために
                    // EditFlagがAdd(2)かAppend(4)の行番号を配列に記録
                    for (int intTmp = intStartIndex; intTmp <= destList.Count - 1; intTmp++)
                    {
                        // Rows with any other flag are neither recorded nor changed.
                        switch (destList[intTmp].EditFlag)
                        {
                            // Array.Resize on a null array creates a one-element array, so the
                            // first match needs no separate allocation.
                            case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended:

                                //' 配列を拡張
                                System.Array.Resize(ref oDestArray, oDestArrayIndex + 1);

                                //' 配列にインデックス番号を追加
                                oDestArray[oDestArrayIndex] = intTmp;

                                //' 配列インデックス
                                oDestArrayIndex += 1;
                            break;
                        }
                    }

                    // 上記の配列の数が移し変え先の数
                    if (oDestArrayIndex > 0)
                    {

                        // Srcの全行分ループ
                        foreach (DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfo oSource in sourceList)
                        {
                            // 機能の変換
                            switch (oSource.EditFlag)
                            {
                                // Source rows with other flags are skipped and take no destination
                                // slot. Worked example: start 2 with destination rows 3 and 5
                                // Appended gives oDestArray [3, 5]. Source flags Modified,
                                // Registered, Appended, Appended then fill row 3 from the first
                                // and row 5 from the third, leave the fourth unwritten, and return
                                // 2.
                                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:

                                    // The n-th qualifying source row fills the n-th recorded
                                    // destination row in place. Qualifying source rows beyond
                                    // the recorded rows are not written.
                                    if (intCount >= oDestArrayIndex) break;
                                    // The existing row object is passed as dest, so ConvertItem
                                    // overwrites it in place and the list entry itself is not
                                    // replaced; the returned reference is therefore not needed.
                                    ConvertItem(oSource, destList[oDestArray[intCount]], oAppOption, IsMonochrome);

                                    //行インデックス
                                    intCount += 1;

                                break;
                            }
                        }

                    }

                }


            // Returns the number of destination rows filled, at most the number of recorded rows.
            // It is 0 when the start index is past the end, no Appended row exists, or no source
            // row is Appended or Modified.
            return intCount;

        }

#endregion

#region  【ConvertItem】1行データを変換する 

        /// <summary>
        /// [Function] 機能関連付け（1行データ）を変換する
        /// </summary>
        /// <param name="source">変換元　機能関連付け情報</param>
        /// <param name="dest">変換先　機能関連付け情報</param>
        /// <returns>変換先　機能関連付け情報</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {

            // Shared index for the five counter-copy loops below; each loop resets it before use.
            int iCount = default(int);

            // A null source yields null and leaves any given dest untouched.
            if (source == null)
            {
                return null; // 処理終了
            }

            // A given dest is filled in place, which MoveCollection relies on; otherwise a new row
            // is made and returned.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo();
            }


                // 設定データ
                DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting refNull1 = null;
                // Passing a null ref makes ConvertTrackSetting build a fresh setting, so
                // dest.TrackSetting is replaced, not merged into the existing one.
                // source.TrackSetting must be non-null because its fields are read directly.
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref refNull1, oAppOption, IsMonochrome);

                // カウンターデータ
                if (source.TrackCounter != null)
                {

                    // When the source has no counter, dest.TrackCounter is left as it was, so an
                    // in-place fill keeps the row's earlier counters. When it has one, a new
                    // counter object replaces the old one entirely.
                    dest.TrackCounter = new DataObjectV521.Device.UserAuth.Parameter.CTrackCounter();

                        dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                        dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                        //----------------------------------------------------------------
                        //Total
                        iCount = 0;
                        // Each counter list is rebuilt from empty and filled in source order with
                        // newly created entries, so no entry is shared with the source; all five
                        // source lists must be non-null.
                        dest.TrackCounter.TotalCounterList = new DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (iCount = 0; iCount <= source.TrackCounter.TotalCounterList.Count - 1; iCount++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter refNull2 = null;
                            dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[iCount], ref refNull2));
                        }

                        //----------------------------------------------------------------
                        //Copy
                        dest.TrackCounter.CopyCounterList = new DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (iCount = 0; iCount <= source.TrackCounter.CopyCounterList.Count - 1; iCount++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter refNull3 = null;
                            dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[iCount], ref refNull3));
                        }

                        //----------------------------------------------------------------
                        //Print
                        dest.TrackCounter.PrintCounterList = new DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (iCount = 0; iCount <= source.TrackCounter.PrintCounterList.Count - 1; iCount++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter refNull4 = null;
                            dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[iCount], ref refNull4));
                        }

                        //----------------------------------------------------------------
                        //ScanFax
                        dest.TrackCounter.ScanFaxCounterList = new DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection();
                        for (iCount = 0; iCount <= source.TrackCounter.ScanFaxCounterList.Count - 1; iCount++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter refNull5 = null;
                            dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[iCount], ref refNull5));
                        }

                        //----------------------------------------------------------------
                        //Size
                        dest.TrackCounter.TotalSizeCounterList = new DataObjectV521.Device.UserAuth.Parameter.CSizeCounterCollection();
                        // Size counters go through ConvertSizeCounter, which carries a size code
                        // rather than a counter type.
                        for (iCount = 0; iCount <= source.TrackCounter.TotalSizeCounterList.Count - 1; iCount++)
                        {
                            DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter refNull6 = null;
                            dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[iCount], ref refNull6));
                        }


                }

                // 編集フラグ
                dest.EditFlag = UnityToUnity.V711toV521.Common.CCommon.GetEditFlag(source.EditFlag);

                // カウンタークリア実行有無
                dest.IsExecuteCounterClear = source.IsExecuteCounterClear;


            // The edit flag and counter-clear flag above are set whether or not counters were
            // copied; the returned object is the given dest, or the new one when dest was null.
            return dest;

        }

        /// <summary>
        /// [Function] 機能関連付け（1行データ）－設定データを変換する
        /// </summary>
        /// <param name="source">変換元　設定データ</param>
        /// <param name="dest">変換先　設定データ</param>
        /// <returns>変換先　設定データ</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {


            // These locals only alias sub-objects of dest; since each is later set to null they
            // are reference types, so writes through them change dest directly.
            DataObjectV521.Device.UserAuth.Parameter.CTotalPrint oTmpTotalPrint = default(DataObjectV521.Device.UserAuth.Parameter.CTotalPrint);
            DataObjectV521.Device.UserAuth.Parameter.CBwPrint oTmpBw = default(DataObjectV521.Device.UserAuth.Parameter.CBwPrint);
            DataObjectV521.Device.UserAuth.Parameter.CColorPrint oTmpColor = default(DataObjectV521.Device.UserAuth.Parameter.CColorPrint);
            DataObjectV521.Device.UserAuth.Parameter.CTrackColorSend oTmpColorSend = default(DataObjectV521.Device.UserAuth.Parameter.CTrackColorSend);
            DataObjectV521.Device.UserAuth.Parameter.CTrackBoxLimit oTmpBoxNo = default(DataObjectV521.Device.UserAuth.Parameter.CTrackBoxLimit);
            DataObjectV521.Device.UserAuth.Parameter.CFunctionLimit oTmpFunctionLimit = default(DataObjectV521.Device.UserAuth.Parameter.CFunctionLimit);

            // A given dest is overwritten in place: only the fields written below change, and all
            // others keep their earlier values.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting();
            }


                // Identity, name, info, password settings and the stop flag are copied unchanged.
                dest.TrackID = source.TrackID;
                dest.TrackType = source.TrackType;
                dest.TrackName = source.TrackName;
                dest.TrackInfo = source.TrackInfo;
                dest.EnableTrackPassword = source.EnableTrackPassword;
                dest.TrackPassword = source.TrackPassword;
                dest.AccountStop = source.AccountStop;

                // 印刷量（合計）
                oTmpTotalPrint = dest.TotalPrint;
                // dest.TotalPrint, like the other sub-objects below, is used without being created
                // here, so a CTrackSetting must already hold it after construction.
                oTmpTotalPrint.Limit = source.TotalPrint.Limit;
                oTmpTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn; // 「追加」 2011/11/15 対応No.37
                // Clears only the local alias; dest.TotalPrint keeps the values just written.
                oTmpTotalPrint = null;

                // 印刷量（白黒）
                oTmpBw = dest.BwPrint;
                oTmpBw.IsLimitOn = source.BwPrint.IsLimitOn;
                oTmpBw.IsPrint = source.BwPrint.IsPrint; // 「追加」 2011/11/15 対応No.37
                oTmpBw.Limit = source.BwPrint.Limit;
                oTmpBw = null;

                // 印刷量（カラー）
                oTmpColor = dest.ColorPrint;
                // Colour print permission, limit flag and limit come over unchanged, independent
                // of the monochrome handling further down.
                oTmpColor.IsLimitOn = source.ColorPrint.IsLimitOn;
                oTmpColor.IsPrint = source.ColorPrint.IsPrint; // 「追加」 2011/11/15 対応No.37
                oTmpColor.Limit = source.ColorPrint.Limit;
                oTmpColor = null;

                // カラー送信
                oTmpColorSend = dest.ColorSend;
                oTmpColorSend.IsSend = source.ColorSend.IsSend; // 「追加」 2011/11/15 対応No.37
                oTmpColorSend = null;

                // ボックス番号制限
                oTmpBoxNo = dest.BoxNumberLimit;
                // Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied;
                // neither pair is derived from the other.
                oTmpBoxNo.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
                oTmpBoxNo.Limit = source.BoxNumberLimit.Limit;
                // 「追加」 2011/11/15 対応No.37
                oTmpBoxNo.LimitOn = source.BoxNumberLimit.LimitOn;
                oTmpBoxNo.LimitValue = source.BoxNumberLimit.LimitValue;
                oTmpBoxNo = null;

                //機能制限
                oTmpFunctionLimit = dest.FunctionLimit;
                // These seven function permissions are copied unchanged in every mode.
                oTmpFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox;
                oTmpFunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb;
                oTmpFunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput;
                oTmpFunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser;
                oTmpFunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice;
                oTmpFunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint;
                oTmpFunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead;

                // Only in this case are the copy, print and print-send values adjusted: an exact
                // "All" becomes "BlackOnly", and any other value passes through. For example,
                // EnableCopy2 "All" and EnablePrint2 "Off" give "BlackOnly" and "Off"; "all" in
                // lower case is not matched and stays as it is.
                if (IsMonochrome && oAppOption.BulkFunctionConvertTrueIsColor == false)
                {

                    //機能選択をモノクロで操作時に4.1.39V5適用後は、カラー（複写）にカラー（フル）で設定されていた場合にアプリが落ちるため、
                    //モノクロで操作時にいずれかがカラー（フル）で選択されていた場合は、カラー（自動）へ変換せず、カラー（黒基調）へ変換する。

                    if (source.FunctionLimit.EnableCopy2 == "All")
                    {
                        oTmpFunctionLimit.EnableCopy2 = "BlackOnly";
                    }
                    else
                    {
                        oTmpFunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    }

                    if (source.FunctionLimit.EnablePrint2 == "All")
                    {
                        oTmpFunctionLimit.EnablePrint2 = "BlackOnly";
                    }
                    else
                    {
                        oTmpFunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    }

                    if (source.FunctionLimit.EnablePrintSend2 == "All")
                    {
                        oTmpFunctionLimit.EnablePrintSend2 = "BlackOnly";
                    }
                    else
                    {
                        oTmpFunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;
                    }

                }
                else
                {

                    // A colour target, or the option set to true, keeps all three values exactly
                    // as in the source, "All" included.
                    oTmpFunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2;
                    oTmpFunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2;
                    oTmpFunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2;

                }

                // Scan and fax-send values are copied unchanged whatever the colour mode or
                // option.
                oTmpFunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2;
                oTmpFunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2;

                oTmpFunctionLimit = null;


            // Returns dest, which the caller also sees through the ref argument.
            return dest;

        }

        /// <summary>
        /// [Function] カウント数の変換処理（種類別)
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換先</returns>
        /// <remarks></remarks>
        public static DataObjectV521.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV711.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV521.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            // With a null dest a new counter is created and handed back through the ref argument
            // as well; ConvertItem always passes a null local, so each list entry is a new object.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter();
            }


                // Only counter type and count are transferred; a null source throws here.
                dest.CounterType = source.CounterType;
                dest.Count = source.Count;


            return dest;

        }

        /// <summary>
        /// [Function] カウント数の変換処理（サイズ別)
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換先</returns>
        /// <remarks></remarks>
        public static DataObjectV521.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV711.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV521.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            // Same pattern as ConvertTypeCounter, keyed by size code instead of counter type.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter();
            }


                dest.SizeCode = source.SizeCode;
                dest.Count = source.Count;


            // Returns the filled object, the same one the ref argument holds after the call.
            return dest;

        }

#endregion

    }

}
