/*
 * Converts V322 track records into V727 track records, either by building a new collection or by
 * rewriting edited entries of an existing one. CreateCollection converts every source item into a
 * new destination object. MoveCollection first gathers the indexes of appended or modified
 * destination entries from a start index onward, then overwrites those entries in source order.
 * Both send each item through ConvertItem, which rebuilds the track setting with
 * ConvertTrackSetting and the counter lists with ConvertTypeCounter and ConvertSizeCounter, then
 * copies the edit flag and counter-clear switch. IsMonochrome only affects how ConvertTrackSetting
 * derives the V727 function-limit strings.
 */
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using V322 = DRADEVIO.bt.psa.v4.DataObjectV322;
using V727 = DRADEVIO.bt.psa.v4.DataObjectV727;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V322toV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V322toV727.UserAuth
{
    /// <summary>
    /// 本体アプリ Trackデータ情報の変換
    /// </summary>
    public class CTrack
    {
        #region データ変換メソッド

        /// <summary>
        /// DataObjectV322－DataObjectV727の変換Function
        /// ①sourceListの件数分のインスタンスを生成し、コレクション化
        /// </summary>
        /// <param name="sourceList">変換対象データ</param>
        /// <returns>変換後データ</returns>
        public static V727.Device.UserAuth.CTrackInfoCollection CreateCollection(V322.Device.UserAuth.CTrackInfoCollection sourceList, bool IsMonochrome)
        {
            // 戻り値の宣言
            V727.Device.UserAuth.CTrackInfoCollection destList = new V727.Device.UserAuth.CTrackInfoCollection();

            //==================================================
            //  ①sourceListの件数分のインスタンスを生成し、コレクション化
            //==================================================
            foreach (V322.Device.UserAuth.CTrackInfo source in sourceList)
            {
                // ConvertItem is given a null dest, so each entry gets a new V727 object. A null
                // source item yields a null entry, so destList keeps the same count as sourceList.
                destList.Add(ConvertItem(source, null, IsMonochrome));
            }

            // 編集済みのコレクションを返す
            return destList;
        }

        /// <summary>
        /// DataObjectV322－DataObjectV727の変換Function
        //  ①編集状態が'追加'及び'変更'の対象データ件数分を取得
        //  ②編集状態が'追加'及び'変更'の対象データを変換実行
        /// </summary>
        /// <param name="sourceList">変換対象データ</param>
        /// <param name="destList">取得対象データ</param>
        /// <param name="intStartIndex">追加/変更開始Index</param>
        /// <param name="IsMonochrome">Monochrom情報</param>
        /// <returns>変換した件数</returns>
        public static int MoveCollection(V322.Device.UserAuth.CTrackInfoCollection sourceList, ref V727.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex, bool IsMonochrome)
        {
            // Grows by one slot per matching destination entry; Array.Resize allocates the array
            // on the first match, since it starts as null.
            int[] intEditIndex = null;
            int intEditDataCount = 0;
            // Number of source items written so far; it is also the position in intEditIndex for
            // the next write and the method's return value.
            int intChangeCount = 0;
            // Indexes are compared against Count - 1. With a Count of 5, a start index of 5 or
            // more skips all work, and the method returns 0.
            if (intStartIndex <= destList.Count - 1)
            {
                //==================================================
                //  ①編集状態が'追加'及び'変更'の対象データ件数分を取得
                //==================================================
                for (int i = intStartIndex; i <= destList.Count - 1; ++i)
                {
                    // Only Appended and Modified destination entries are recorded. Example: with
                    // intStartIndex 2 and destList flags from index 2 being Appended, some other
                    // flag, Modified, Modified, intEditIndex becomes [2, 4, 5] and
                    // intEditDataCount 3.
                    switch (destList[i].EditFlag)
                    {
                        // 新規追加
                        case V727.Device.Common.CEnumDefine.EEditFlag.Appended:
                        // 変更
                        case V727.Device.Common.CEnumDefine.EEditFlag.Modified:
                            Array.Resize(ref intEditIndex, intEditDataCount + 1);
                            intEditIndex[intEditDataCount] = i;
                            intEditDataCount++;
                            break;
                    }
                }

                //==================================================
                //  ②編集状態が'追加'及び'変更'の対象データを変換実行
                //==================================================
                if (intEditDataCount > 0)
                {
                    // Source items are paired with the collected destination slots purely by
                    // order. The first accepted source item fills intEditIndex[0], the next fills
                    // intEditIndex[1], and so on; once every slot is filled the rest are not
                    // written. No ID is matched.
                    foreach (V322.Device.UserAuth.CTrackInfo oSource in sourceList)
                    {
                        if (intChangeCount >= intEditDataCount)
                        {
                            break;
                        }
                        // A source item is a candidate when it is Registered, Appended or
                        // Modified; any other flag is skipped without using a slot. Continuing the
                        // example, if sourceList is Registered, some other flag, Modified,
                        // Appended, the first goes to destList[2], the third to destList[4], the
                        // fourth to destList[5], and 3 is returned.
                        switch (oSource.EditFlag)
                        {
                            case V322.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case V322.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case V322.Device.Common.CEnumDefine.EEditFlag.Modified:
                                // The existing destination object is updated in place, so the
                                // return value is not needed; inside ConvertItem its TrackSetting
                                // and TrackCounter are replaced by newly built ones.
                                ConvertItem(oSource, destList[intEditIndex[intChangeCount]], IsMonochrome);
                                ++intChangeCount;
                                break;
                        }
                    }
                }
            }
            // Returns 0 when the start index is past the end, when no destination entry is
            // Appended or Modified, or when no source item qualifies; otherwise the result is at
            // most intEditDataCount.
            return intChangeCount;
        }

        /// <summary>
        /// CBackupTrackInfo(１対１変換用) 変換メソッド(１対１変換用)
        /// ※３対２変換用受け皿クラス追加
        /// </summary>
        /// <param name="source">変換対象データ</param>
        /// <param name="dest">変換先データ</param>
        /// <param name="IsMonochrome"></param>
        /// <returns>変換した値</returns>
        public static V727.Device.UserAuth.CTrackInfo ConvertItem(V322.Device.UserAuth.CTrackInfo source, V727.Device.UserAuth.CTrackInfo dest, bool IsMonochrome)
        {
            //変換対象の参照先がNULLの場合、NULLで返す
            if (source == null)
            {
                // Returning before dest is touched leaves a caller-supplied dest unchanged when
                // the source is null.
                return null;
            }
            //変換先をnullの場合、変換先のインスタンスを生成
            if (dest == null)
            {
                // Reached from CreateCollection, which passes null; MoveCollection passes an
                // existing destList entry.
                dest = new V727.Device.UserAuth.CTrackInfo();
            }

            //戻り値を格納する変数の型宣言
            V727.Device.UserAuth.Parameter.CTrackSetting work = null;

            //TrackSetting
            dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref work, IsMonochrome);

            //TrackCounter
            if (source.TrackCounter != null)
            {
                // TrackSetting, assigned just above, always comes from a fresh instance because
                // work starts null, so an existing dest's setting is replaced rather than updated.
                // The counter block likewise builds a new CTrackCounter with new lists, so none of
                // dest's old counters survive. When source.TrackCounter is null, dest keeps
                // whatever counter it had.
                dest.TrackCounter = new V727.Device.UserAuth.Parameter.CTrackCounter();
                dest.TrackCounter.TrackID = source.TrackCounter.TrackID;
                dest.TrackCounter.TrackType = source.TrackCounter.TrackType;

                // One index is shared by the five list copies below, and each loop restarts it at
                // 0. An empty source list leaves an empty but non-null destination collection.
                int i = 0;
                dest.TrackCounter.TotalCounterList = new V727.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; ++i)
                {
                    // work1 is reset to null on every pass, so ConvertTypeCounter creates a
                    // separate object for each entry. Reusing one variable would make every added
                    // entry the same object, holding the last values.
                    V727.Device.UserAuth.Parameter.CTypeCounter work1 = null;
                    dest.TrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref work1));
                }

                dest.TrackCounter.CopyCounterList = new V727.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; ++i)
                {
                    V727.Device.UserAuth.Parameter.CTypeCounter work1 = null;
                    dest.TrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref work1));
                }

                dest.TrackCounter.PrintCounterList = new V727.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; ++i)
                {
                    V727.Device.UserAuth.Parameter.CTypeCounter work1 = null;
                    dest.TrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref work1));
                }

                dest.TrackCounter.ScanFaxCounterList = new V727.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; ++i)
                {
                    V727.Device.UserAuth.Parameter.CTypeCounter work1 = null;
                    dest.TrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref work1));
                }

                //TotalSizeCounter

                dest.TrackCounter.TotalSizeCounterList = new V727.Device.UserAuth.Parameter.CSizeCounterCollection();
                // Size counters go through ConvertSizeCounter instead, which copies SizeCode and
                // Count; work2 is reset for each entry for the same reason as work1.
                for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; ++i)
                {
                    V727.Device.UserAuth.Parameter.CSizeCounter work2 = null;
                    dest.TrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref work2));
                }
            }

            //EditFlag
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            //IsExecuteCounterClear
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            //設定
            return dest;
        }

        /// <summary>
        /// CBackupTrackSetting 変換メソッド
        /// </summary>
        /// <param name="source">変換対象データ</param>
        /// <param name="dest">変換先データ</param>
        /// <param name="IsMonochrome"></param>
        /// <returns>変換した値</returns>
        public static V727.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(V322.Device.UserAuth.Parameter.CTrackSetting source, ref V727.Device.UserAuth.Parameter.CTrackSetting dest, bool IsMonochrome)
        {
            //変換先をnullの場合、変換先のインスタンスを生成
            if (dest == null)
            {
                // When dest is null, a new object is created, and the caller's variable, passed by
                // ref, is set to it.
                dest = new V727.Device.UserAuth.Parameter.CTrackSetting();
            }

            // source is read without a null check (ConvertItem passes source.TrackSetting
            // unchecked), and so are its nested TotalPrint, BwPrint, ColorPrint, ColorSend and
            // BoxNumberLimit objects, so all of them must be non-null.
            dest.TrackID = source.TrackID;
            dest.TrackType = source.TrackType;
            dest.TrackName = source.TrackName;
            dest.TrackInfo = source.TrackInfo;
            dest.EnableTrackPassword = source.EnableTrackPassword;
            dest.TrackPassword = source.TrackPassword;

            // The nested objects of dest are filled in place rather than replaced, so they must
            // already exist on dest before this method runs.
            V727.Device.UserAuth.Parameter.CTotalPrint wTotalPrint = dest.TotalPrint;
            wTotalPrint.Limit = source.TotalPrint.Limit;
            wTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            V727.Device.UserAuth.Parameter.CBwPrint wBwPrint = dest.BwPrint;
            wBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            wBwPrint.IsPrint = source.BwPrint.IsPrint;
            wBwPrint.Limit = source.BwPrint.Limit;

            V727.Device.UserAuth.Parameter.CColorPrint wColorPrint = dest.ColorPrint;
            wColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            wColorPrint.IsPrint = source.ColorPrint.IsPrint;
            wColorPrint.Limit = source.ColorPrint.Limit;

            dest.ColorSend.IsSend = source.ColorSend.IsSend;

            V727.Device.UserAuth.Parameter.CTrackBoxLimit wTrackBoxLimit = dest.BoxNumberLimit;
            wTrackBoxLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            wTrackBoxLimit.Limit = source.BoxNumberLimit.Limit;
            wTrackBoxLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            wTrackBoxLimit.LimitValue = source.BoxNumberLimit.LimitValue;

            //Function
            V727.Device.UserAuth.Parameter.CFunctionLimit wFunctionLimit = dest.FunctionLimit;

            // When IsMonochrome is false, copy, scan and print all get one value from the two
            // print switches: ColorPrint.IsPrint gives All, otherwise BwPrint.IsPrint gives
            // BlackOnly, otherwise Off. Example: ColorPrint.IsPrint false with BwPrint.IsPrint
            // true gives BlackOnly for all three.
            if (!IsMonochrome)
            {
                if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
                {
                    wFunctionLimit.EnableCopy2 = "All";
                    wFunctionLimit.EnableScan2 = "All";
                    wFunctionLimit.EnablePrint2 = "All";
                }
                else if(!source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
                {
                    wFunctionLimit.EnableCopy2 = "BlackOnly";
                    wFunctionLimit.EnableScan2 = "BlackOnly";
                    wFunctionLimit.EnablePrint2 = "BlackOnly";
                }
                else if(source.ColorPrint.IsPrint && !source.BwPrint.IsPrint)
                {
                    // Colour allowed without black-and-white still maps to All, the same result as
                    // when both are allowed.
                    wFunctionLimit.EnableCopy2 = "All";
                    wFunctionLimit.EnableScan2 = "All";
                    wFunctionLimit.EnablePrint2 = "All";
                }
                else
                {
                    wFunctionLimit.EnableCopy2 = "Off";
                    wFunctionLimit.EnableScan2 = "Off";
                    wFunctionLimit.EnablePrint2 = "Off";
                }

                // On this path, fax send and print send depend only on ColorSend.IsSend and never
                // become Off.
                if(source.ColorSend.IsSend)
                {
                    wFunctionLimit.EnableFaxSend2 = "All";
                    wFunctionLimit.EnablePrintSend2 = "All";
                }
                else
                {
                    wFunctionLimit.EnableFaxSend2 = "BlackOnly";
                    wFunctionLimit.EnablePrintSend2 = "BlackOnly";
                }
            }
            else
            {
                // With IsMonochrome true, copy, print and print send are set to All whatever the
                // print switches say; only fax send and scan follow ColorSend.IsSend, giving All
                // or BlackOnly.
                wFunctionLimit.EnableCopy2 = "All";
                wFunctionLimit.EnablePrint2 = "All";
                wFunctionLimit.EnablePrintSend2 = "All";
                if (source.ColorSend.IsSend)
                {
                    wFunctionLimit.EnableFaxSend2 = "All";
                    wFunctionLimit.EnableScan2 = "All";
                }
                else
                {
                    wFunctionLimit.EnableFaxSend2 = "BlackOnly";
                    wFunctionLimit.EnableScan2 = "BlackOnly";
                }
            }

            // Both custom patterns are switched off for every converted track, regardless of the
            // source.
            dest.CopyCustomPattern.IsEnable = false;
            dest.ScanCustomPattern.IsEnable = false;

            //設定
            return dest;
        }

        /// <summary>
        /// CBackupTypeCounter 変換メソッド
        /// </summary>
        /// <param name="source">変換対象データ</param>
        /// <param name="dest">変換先データ</param>
        /// <returns>変換した値</returns>
        public static V727.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V322.Device.UserAuth.Parameter.CTypeCounter source, ref V727.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            //変換先をnullの場合、変換先のインスタンスを生成
            if (dest == null)
            {
                // Created only when the caller passes null, which each call in ConvertItem does.
                dest = new V727.Device.UserAuth.Parameter.CTypeCounter();
            }

            // Counter type and count are copied unchanged; source must be non-null.
            dest.CounterType = source.CounterType;
            dest.Count = source.Count;
            //設定
            return dest;
        }

        /// <summary>
        /// CBackupSizeCounter 変換メソッド
        /// </summary>
        /// <param name="source">変換対象データ</param>
        /// <param name="dest">変換先データ</param>
        /// <returns>変換した値</returns>
        public static V727.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V322.Device.UserAuth.Parameter.CSizeCounter source, ref V727.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            //変換先をnullの場合、変換先のインスタンスを生成
            if (dest == null)
            {
                dest = new V727.Device.UserAuth.Parameter.CSizeCounter();
            }

            // Size code and count are copied unchanged; source must be non-null.
            dest.SizeCode = source.SizeCode;
            dest.Count = source.Count;
            //設定
            return dest;
        }
        #endregion
    }
}
