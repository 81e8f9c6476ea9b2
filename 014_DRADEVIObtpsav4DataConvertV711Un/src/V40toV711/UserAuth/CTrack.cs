/*
 * Converts track records from the V40 user-authentication model into the V711 one.
 * CreateCollection builds a new V711 collection by sending each source item through ConvertItem
 * with no destination. MoveCollection instead overwrites existing destination items in place,
 * pairing them with source items by order. ConvertItem replaces the item's track setting with one
 * built by ConvertTrackSetting, rebuilds its counter lists through ConvertTypeCounter and
 * ConvertSizeCounter, and copies the edit flag and counter-clear flag. ConvertTrackSetting copies
 * the limits and derives the V711 function-limit strings from the print and send permissions.
 */
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using V3_7_DataConvertCommon = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V40toV711.Common.CCommon;
using V4DataObject = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth;
using V4DataObjectCmnEnum = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine;
using V4DataObjectParam = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter;
using V711DataObject = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
using V711DataObjectCmnEnum = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine;
using V711DataObjectParam = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V40toV711.UserAuth
{
    /// <summary>
    /// トラック情報のデータ移送を行います。
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// トラック情報コレクションを作成します。
        /// </summary>
        /// <param name="sourceList">受渡し元となるトラック情報コレクション</param>
        /// <returns>作成されたトラック情報コレクション</returns>
        public static V711DataObject.CTrackInfoCollection CreateCollection(V4DataObject.CTrackInfoCollection sourceList)
        {
            // Each source item goes through ConvertItem with a null destination, so every entry is
            // a new object. An empty source gives an empty collection, and a null source item
            // yields a null result that is passed to Add.
            V711DataObject.CTrackInfoCollection destList = new V711DataObject.CTrackInfoCollection();

            foreach (V4DataObject.CTrackInfo source in sourceList)
            {
                destList.Add(ConvertItem(source, null));
            }
            return destList;
        }

        /// <summary>
        /// トラック情報コレクションのデータ移送を行います。
        /// </summary>
        /// <param name="sourceList">受渡し元となるトラック情報コレクション</param>
        /// <param name="destList">受渡し先となるトラック情報コレクション</param>
        /// <param name="intStartIndex">更新を行う最初のインデックス</param>
        /// <returns>データを変換した件数</returns>
        public static int MoveCollection(V4DataObject.CTrackInfoCollection sourceList, ref V711DataObject.CTrackInfoCollection destList, int intStartIndex)
        {
            // Grows by one element per matching slot through Array.Resize, which also allocates
            // the first array from null. It stays null when nothing matches, but it is then never
            // read because count stays 0.
            int[] intSourceIndex = null;
            int count = 0;
            int index = 0;

            // Items are changed in place through this alias; the caller's collection reference
            // itself is never replaced even though it is passed by ref.
            V711DataObject.CTrackInfoCollection c = destList;

            // This uses the same two-pass, order-paired update as the user collection. Slots are
            // found from the start index onward, and the condition requires the start index to be
            // at or below the last index.
            if (intStartIndex <= c.Count - 1)
            {
                // The first pass records the positions of Registered destination items. Example:
                // start index 2 and flags [Registered, Registered, other, Registered, Registered]
                // give intSourceIndex {3, 4} and count 2; positions before the start index are
                // ignored even when they are Registered. An empty destination fails the range
                // check for any start index of 0 or more, and the method returns 0.
                for (int i = intStartIndex; i <= c.Count - 1; i++)
                {
                    switch (c[i].EditFlag)
                    {
                        case V711DataObjectCmnEnum.EEditFlag.Registered:
                            Array.Resize(ref intSourceIndex, count + 1);
                            intSourceIndex[count] = i;
                            count++;
                            break;
                        default:
                            break;
                    }
                }

                if (count > 0)
                {
                    // Source items flagged error, new-registration or update fill the recorded
                    // destination slots in order. Items beyond the slots are not written.
                    foreach (V4DataObject.CTrackInfo source in sourceList)
                    {
                        // Stops once every recorded slot has been written, so extra Registered
                        // source items are dropped.
                        if (index >= count)
                        { break; }
                        switch (source.EditFlag)
                        {
                            // Only Registered source items consume a slot. ConvertItem overwrites
                            // the existing destination object, so its return value is not needed
                            // here.
                            case V4DataObjectCmnEnum.EEditFlag.Registered:
                                ConvertItem(source, c[intSourceIndex[index]]);
                                index++;
                                break;
                            default:
                                break;
                        }
                    }
                }
            }
            // The result is the number of slots written, which is the smaller of the two
            // Registered counts. With 3 Registered source items and the 2 slots above it is 2.
            return index;
        }

        /// <summary>
        /// トラック情報のデータ移送を行います。
        /// </summary>
        /// <param name="source">受渡し元となるトラック情報</param>
        /// <param name="dest">受渡し先となるトラック情報</param>
        /// <returns>移送されたトラック情報</returns>
        public static V711DataObject.CTrackInfo ConvertItem(V4DataObject.CTrackInfo source, V711DataObject.CTrackInfo dest)
        {
            // A null source leaves any given destination untouched.
            if (source == null)
            { return null; }

            if (dest == null)
            {
                dest = new V711DataObject.CTrackInfo();
            }
            // Left null so that ConvertTrackSetting allocates a fresh setting; the destination's
            // previous TrackSetting object is replaced rather than updated.
            V711DataObjectParam.CTrackSetting destTrackSetting = null;

            V711DataObject.CTrackInfo destTrackInfo = dest;

            // source.TrackSetting must be set, since ConvertTrackSetting reads its members
            // directly.
            destTrackInfo.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref destTrackSetting);

            // Without a source counter, the destination keeps the counter it already had, or
            // whatever a new CTrackInfo starts with.
            if (source.TrackCounter != null)
            {
                // A new counter is created even when the destination already had one, so the lists
                // below start empty instead of appending to old entries.
                destTrackInfo.TrackCounter = new V711DataObjectParam.CTrackCounter();
                V711DataObjectParam.CTrackCounter destTrackCounter = destTrackInfo.TrackCounter;
                destTrackCounter.TrackID = source.TrackCounter.TrackID;
                destTrackCounter.TrackType = source.TrackCounter.TrackType;

                int index = 0;

                destTrackCounter.TotalCounterList = new V711DataObjectParam.CTypeCounterCollection();
                // Copies each total counter into a new V711 counter. An empty source list gives an
                // empty collection, since the loop bound Count - 1 is then -1. The copy and print
                // lists below follow the same pattern.
                for (index = 0; index <= source.TrackCounter.TotalCounterList.Count - 1; index++)
                {
                    V711DataObjectParam.CTypeCounter destTypeCounter = null;
                    destTrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[index], ref destTypeCounter));
                }

                destTrackCounter.CopyCounterList = new V711DataObjectParam.CTypeCounterCollection();
                for (index = 0; index <= source.TrackCounter.CopyCounterList.Count - 1; index++)
                {
                    V711DataObjectParam.CTypeCounter destTypeCounter = null;
                    destTrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[index], ref destTypeCounter));
                }

                destTrackCounter.PrintCounterList = new V711DataObjectParam.CTypeCounterCollection();
                for (index = 0; index <= source.TrackCounter.PrintCounterList.Count - 1; index++)
                {
                    V711DataObjectParam.CTypeCounter destTypeCounter = null;
                    destTrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[index], ref destTypeCounter));
                }

                // Scan/fax counters are copied the same way.
                destTrackCounter.ScanFaxCounterList = new V711DataObjectParam.CTypeCounterCollection();
                for (index = 0; index <= source.TrackCounter.ScanFaxCounterList.Count - 1; index++)
                {
                    V711DataObjectParam.CTypeCounter destTypeCounter = null;
                    destTrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[index], ref destTypeCounter));
                }

                // Size counters use ConvertSizeCounter, which carries SizeCode in place of
                // CounterType.
                destTrackCounter.TotalSizeCounterList = new V711DataObjectParam.CSizeCounterCollection();
                for (index = 0; index <= source.TrackCounter.TotalSizeCounterList.Count - 1; index++)
                {
                    V711DataObjectParam.CSizeCounter destTypeCounter = null;
                    destTrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[index], ref destTypeCounter));
                }
            }


            // The V40 edit flag is mapped through the shared helper instead of being assigned
            // directly, since the V40 and V711 enums are separate types.
            destTrackInfo.EditFlag = V3_7_DataConvertCommon.GetEditFlag(source.EditFlag);
            // The counter-clear flag is copied as is, whether or not a counter was converted
            // above.
            destTrackInfo.IsExecuteCounterClear = source.IsExecuteCounterClear;
            return dest;
        }

        /// <summary>
        /// トラック設定のデータ移送を行います。
        /// </summary>
        /// <param name="source">受渡し元となるトラック設定</param>
        /// <param name="dest">受渡し先となるトラック設定</param>
        /// <returns>移送されたトラック設定</returns>
        public static V711DataObjectParam.CTrackSetting ConvertTrackSetting(V4DataObjectParam.CTrackSetting source, ref V711DataObjectParam.CTrackSetting dest)
        {
            // A given destination is updated in place. A null one is replaced by a new object,
            // which also reaches the caller through ref.
            if (dest == null)
            {
                dest = new V711DataObjectParam.CTrackSetting();
            }

            V711DataObjectParam.CTrackSetting destTrackSetting = dest;

            // Identifiers, name, info text and password settings are copied unchanged.
            destTrackSetting.TrackID = source.TrackID;
            destTrackSetting.TrackType = source.TrackType;
            destTrackSetting.TrackName = source.TrackName;
            destTrackSetting.TrackInfo = source.TrackInfo;
            destTrackSetting.EnableTrackPassword = source.EnableTrackPassword;
            destTrackSetting.TrackPassword = source.TrackPassword;

            // The nested limit objects are read from the destination rather than created, so they
            // must already exist on it; only their fields are overwritten.
            V711DataObjectParam.CTotalPrint destTotalPrint = destTrackSetting.TotalPrint;
            destTotalPrint.Limit = source.TotalPrint.Limit;
            destTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;

            V711DataObjectParam.CBwPrint destBwPrint = destTrackSetting.BwPrint;
            destBwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            destBwPrint.IsPrint = source.BwPrint.IsPrint;
            destBwPrint.Limit = source.BwPrint.Limit;

            V711DataObjectParam.CColorPrint destColorPrint = destTrackSetting.ColorPrint;
            destColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            destColorPrint.IsPrint = source.ColorPrint.IsPrint;
            destColorPrint.Limit = source.ColorPrint.Limit;

            destTrackSetting.ColorSend.IsSend = source.ColorSend.IsSend;

            V711DataObjectParam.CTrackBoxLimit destBoxLimitTrack = destTrackSetting.BoxNumberLimit;
            destBoxLimitTrack.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            destBoxLimitTrack.Limit = source.BoxNumberLimit.Limit;
            destBoxLimitTrack.LimitOn = source.BoxNumberLimit.LimitOn;
            destBoxLimitTrack.LimitValue = source.BoxNumberLimit.LimitValue;

            V711DataObjectParam.CFunctionLimit destFunctionLimit = destTrackSetting.FunctionLimit;

            // The three function-limit strings follow the print permissions. Colour with
            // black-and-white gives "All", black-and-white only gives "BlackOnly", colour only
            // gives "All", and neither gives "Off". So "All" appears whenever colour printing is
            // allowed. For example, ColorPrint.IsPrint false with BwPrint.IsPrint true gives
            // "BlackOnly" for copy, print-send and print.
            if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                destFunctionLimit.EnableCopy2 = "All";
                destFunctionLimit.EnablePrintSend2 = "All";
                destFunctionLimit.EnablePrint2 = "All";
            }
            else if (!source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                destFunctionLimit.EnableCopy2 = "BlackOnly";
                destFunctionLimit.EnablePrintSend2 = "BlackOnly";
                destFunctionLimit.EnablePrint2 = "BlackOnly";
            }
            else if (source.ColorPrint.IsPrint && !source.BwPrint.IsPrint)
            {
                destFunctionLimit.EnableCopy2 = "All";
                destFunctionLimit.EnablePrintSend2 = "All";
                destFunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                destFunctionLimit.EnableCopy2 = "Off";
                destFunctionLimit.EnablePrintSend2 = "Off";
                destFunctionLimit.EnablePrint2 = "Off";
            }

            // Fax send and scan depend only on the colour-send flag and never become "Off": IsSend
            // true gives "All", and false gives "BlackOnly".
            if (source.ColorSend.IsSend)
            {
                destFunctionLimit.EnableFaxSend2 = "All";
                destFunctionLimit.EnableScan2 = "All";
            }
            else
            {
                destFunctionLimit.EnableFaxSend2 = "BlackOnly";
                destFunctionLimit.EnableScan2 = "BlackOnly";
            }

            // v3.11 コピー強調パターン追加対応無しのため、コンバート処理は行わず初期化する
            destTrackSetting.CopyCustomPattern.IsEnable = false;
            // The scan pattern is disabled the same way, so neither custom pattern takes anything
            // from the source.
            destTrackSetting.ScanCustomPattern.IsEnable = false;

            return dest;
        }

        /// <summary>
        /// カウンタのデータ移送を行います。
        /// </summary>
        /// <param name="source">受渡し元となるカウンタ</param>
        /// <param name="dest">受渡し先となるカウンタ</param>
        /// <returns>移送されたカウンタ</returns>
        public static V711DataObjectParam.CTypeCounter ConvertTypeCounter(V4DataObjectParam.CTypeCounter source, ref V711DataObjectParam.CTypeCounter dest)
        {
            // Reuses a given destination or creates one, then copies only CounterType and Count.
            // The source must not be null, because its members are read directly.
            if (dest == null)
            {
                dest = new V711DataObjectParam.CTypeCounter();
            }

            V711DataObjectParam.CTypeCounter destTypeCounter = dest;
            destTypeCounter.CounterType = source.CounterType;
            destTypeCounter.Count = source.Count;
            return dest;
        }

        /// <summary>
        /// カウンタのデータ移送を行います。
        /// </summary>
        /// <param name="source">受渡し元となるカウンタ</param>
        /// <param name="dest">受渡し先となるカウンタ</param>
        /// <returns>移送されたカウンタ</returns>
        public static V711DataObjectParam.CSizeCounter ConvertSizeCounter(V4DataObjectParam.CSizeCounter source, ref V711DataObjectParam.CSizeCounter dest)
        {
            // Works like ConvertTypeCounter but for size counters, copying SizeCode and Count into
            // a reused or newly created destination.
            if (dest == null)
            {
                dest = new V711DataObjectParam.CSizeCounter();
            }

            V711DataObjectParam.CSizeCounter destTypeCounter = dest;
            destTypeCounter.SizeCode = source.SizeCode;
            destTypeCounter.Count = source.Count;
            return dest;
        }
    }
}
