/*
 * Converts V3.2 account track records, with their settings and usage counters, into V7.27 track
 * objects. CreateCollection builds a new collection item by item, while MoveCollection writes
 * source items over existing destination items flagged Deleted or Appended. Both go through
 * ConvertItem, which builds a new track setting with ConvertTrackSetting. When the source has
 * counters, ConvertItem also builds new counter lists with ConvertTypeCounter and
 * ConvertSizeCounter. The string function limits of a track are derived from its colour,
 * black-and-white and colour-send switches.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth;
using DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;
using Track = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo;
using TrackCollection = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection;

using V32TrackInfo = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo;
using DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter;
using V32TrackSetting = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting;
using V32TypeCounter = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter;
using V32SizeCounter = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter;
using V32EditFlag = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag;

using V727TrackInfo = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfo;
using V727TrackInfoCollection = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfoCollection;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter;
using V727TrackCounter = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTrackCounter;
using V727TrackSetting = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTrackSetting;
using V727TotalPrint = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTotalPrint;
using V727BwPrint = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CBwPrint;
using V727ColorPrint = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CColorPrint;
using V727TrackBoxLimit = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTrackBoxLimit;
using V727FunctionLimit = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CFunctionLimit;
using V727EditFlag = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common.CEnumDefine.EEditFlag;

using v4CTypeCounter = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter;
using v4CTypeCounterCollection = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounterCollection;
using v4CSizeCounter = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounter;
using v4CSizeCounterCollection = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounterCollection;
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V32toV727.UserAuth
{
    // V3.20 2012/02/23 設計書変更対応
    // V3.20 2012/06/12 設計書変更対応
    public class CTrack
    {
        /// <summary>
        /// Each source item becomes a new V7.27 object, and a null item is converted to null and
        /// still added, so the output has the same count and order as the source.
        /// </summary>
        public static V727TrackInfoCollection CreateCollection(TrackCollection sourceList)
        {
            V727TrackInfoCollection destList = new V727TrackInfoCollection();
            foreach (Track source in sourceList)
            {
                destList.Add(ConvertItem(source, null));
            }
            return destList;
        }

        /// <summary>
        /// Collects the indexes, from intStartIndex to the end of destList, whose flag is Deleted
        /// or Appended. It then overwrites those objects in place, in order, with source items
        /// flagged Registered or Modified, and returns how many it wrote. For example, flags
        /// Modified, Deleted, Modified, Appended with intStartIndex 1 give slots 1 and 3; three
        /// qualifying source items overwrite items 1 and 3, the third is ignored, and the result is
        /// 2. Source items with other flags are skipped without using a slot.
        /// </summary>
        public static int MoveCollection(TrackCollection sourceList, ref V727TrackInfoCollection destList, int intStartIndex)
        {
            int[] diff = null;
            V727TrackInfo changedItem;
            int i = 0;
            int result = 0;
            // 比較： ソース - 変更対象外 （計算変更対象数）
            if (intStartIndex <= destList.Count - 1)
            {
                for (int idx2 = intStartIndex; idx2 <= destList.Count - 1; idx2++)
                {
                    V727EditFlag enmEditFlag = destList[idx2].EditFlag;
                    if ((enmEditFlag == V727EditFlag.Deleted) || (enmEditFlag == V727EditFlag.Appended))
                    {
                        // diff grows by one for each match: the old contents are copied into an
                        // array one element longer, and the new index goes in the last place.
                        int[] tmp = diff;
                        diff = new int[i + 1];
                        if (tmp != null)
                            Array.Copy(tmp, diff, Math.Min(i + 1, tmp.Length));

                        diff[i] = idx2;
                        // カウントを増やす
                        i++;
                    }
                }
            }

            // コピー
            if (i > 0)
            {
                // Each source item flagged None, Update or NoChange takes the next slot in diff.
                // Such source items beyond the slots are not written.
                foreach (V32TrackInfo source in sourceList)
                {
                    if (result >= i)
                    {
                        break;
                    }
                    V32EditFlag enmEditFlag = source.EditFlag;
                    if (enmEditFlag == V32EditFlag.Registered || enmEditFlag == V32EditFlag.Modified || enmEditFlag == V32EditFlag.Registered)
                    {
                        // ConvertItem writes into the existing destination object and replaces its
                        // edit flag with the converted source flag, so afterwards this slot is no
                        // longer Deleted or Appended. The returned reference is that same object.
                        changedItem = ConvertItem(source, destList[diff[result]]);
                        result++;
                    }
                }
            }

            return result;
        }

        /// <summary>
        /// A null source gives null. Otherwise dest, or a new object, is filled and returned.
        /// TrackSetting always becomes a new object, while TrackCounter is replaced only when the
        /// source has one; with a null source counter, dest keeps its earlier counter.
        /// </summary>
        public static V727TrackInfo ConvertItem(V32TrackInfo source, V727TrackInfo dest)
        {
            if (source == null)
            {
                return (null);
            }

            if (dest == null)
            {
                dest = new V727TrackInfo();
            }

            V727TrackSetting resultTmp = null;
            V727TrackInfo result = dest;

            // resultTmp is null, so ConvertTrackSetting creates a fresh setting rather than
            // reusing the one dest held.
            result.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref resultTmp);

            if (source.TrackCounter != null)
            {
                result.TrackCounter = new V727TrackCounter();

                V727TrackCounter V727C = result.TrackCounter;
                V727C.TrackID = source.TrackCounter.TrackID;
                V727C.TrackType = source.TrackCounter.TrackType;

                int i = 0;

                // Each of the five counter lists is rebuilt from scratch. The temporary is
                // declared null inside each loop, so every entry is a separate new object.
                V727C.TotalCounterList = new v4CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.TotalCounterList.Count - 1; i++)
                {
                    v4CTypeCounter v4CTCtmp = null;
                    V727C.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[i], ref v4CTCtmp));
                }

                V727C.CopyCounterList = new v4CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.CopyCounterList.Count - 1; i++)
                {
                    v4CTypeCounter v4CTCtmp = null;
                    V727C.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[i], ref v4CTCtmp));
                }

                V727C.PrintCounterList = new v4CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.PrintCounterList.Count - 1; i++)
                {
                    v4CTypeCounter v4CTCtmp = null;
                    V727C.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[i], ref v4CTCtmp));
                }

                V727C.ScanFaxCounterList = new v4CTypeCounterCollection();
                for (i = 0; i <= source.TrackCounter.ScanFaxCounterList.Count - 1; i++)
                {
                    v4CTypeCounter v4CTCtmp = null;
                    V727C.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[i], ref v4CTCtmp));
                }

                V727C.TotalSizeCounterList = new v4CSizeCounterCollection();
                for (i = 0; i <= source.TrackCounter.TotalSizeCounterList.Count - 1; i++)
                {
                    v4CSizeCounter v4CSCtmp = null;
                    V727C.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[i], ref v4CSCtmp));
                }
            }
            // The edit flag is set last through CCommon.GetEditFlag and overwrites whatever flag
            // dest carried, including the one MoveCollection matched on.
            result.EditFlag = v4.DataConvertV727.UnityToUnity.V32toV727.Common.CCommon.GetEditFlag(source.EditFlag);
            result.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return (dest);

        }

        /// <summary>
        /// Creates dest when it is null. The nested print, colour-send, box and function-limit
        /// objects are taken from dest and written in place, so they must exist. ID, name, password
        /// and limit fields are copied directly, with no ChengeBoolean step.
        /// </summary>
        public static V727TrackSetting ConvertTrackSetting(V32TrackSetting source, ref V727TrackSetting dest)
        {
            if (dest == null)
            {
                dest = new V727TrackSetting();
            }

            V727TrackSetting result = dest;
            result.TrackID = source.TrackID;
            result.TrackType = source.TrackType;
            result.TrackName = source.TrackName;
            result.TrackInfo = source.TrackInfo;
            result.EnableTrackPassword = source.EnableTrackPassword;
            result.TrackPassword = source.TrackPassword;

            V727TotalPrint result1 = result.TotalPrint;
            result1.Limit = source.TotalPrint.Limit;
            result1.IsLimitOn = source.TotalPrint.IsLimitOn;

            V727BwPrint result2 = result.BwPrint;
            result2.IsLimitOn = source.BwPrint.IsLimitOn;
            result2.IsPrint = source.BwPrint.IsPrint;
            result2.Limit = source.BwPrint.Limit;

            V727ColorPrint result3 = result.ColorPrint;
            result3.IsLimitOn = source.ColorPrint.IsLimitOn;
            result3.IsPrint = source.ColorPrint.IsPrint;
            result3.Limit = source.ColorPrint.Limit;

            result.ColorSend.IsSend = source.ColorSend.IsSend;

            // The box number limit copies both the IsLimitOn/Limit pair and the LimitOn/LimitValue
            // pair.
            V727TrackBoxLimit result4 = result.BoxNumberLimit;
            result4.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            result4.Limit = source.BoxNumberLimit.Limit;
            result4.LimitOn = source.BoxNumberLimit.LimitOn;
            result4.LimitValue = source.BoxNumberLimit.LimitValue;

            V727FunctionLimit FunctionLimit = result.FunctionLimit;

            // Copy, print-send and print all take one value from the two print switches. Colour on
            // gives "All" whether or not black-and-white is on, black-and-white only gives
            // "BlackOnly", and neither gives "Off". For example, ColorPrint.IsPrint false with
            // BwPrint.IsPrint true yields "BlackOnly" for all three.
            if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                FunctionLimit.EnableCopy2 = "All";
                FunctionLimit.EnablePrintSend2 = "All";
                FunctionLimit.EnablePrint2 = "All";
            }
            else if (!source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            {
                FunctionLimit.EnableCopy2 = "BlackOnly";
                FunctionLimit.EnablePrintSend2 = "BlackOnly";
                FunctionLimit.EnablePrint2 = "BlackOnly";
            }
            else if (source.ColorPrint.IsPrint && !source.BwPrint.IsPrint)
            {
                FunctionLimit.EnableCopy2 = "All";
                FunctionLimit.EnablePrintSend2 = "All";
                FunctionLimit.EnablePrint2 = "All";
            }
            else
            {
                FunctionLimit.EnableCopy2 = "Off";
                FunctionLimit.EnablePrintSend2 = "Off";
                FunctionLimit.EnablePrint2 = "Off";
            }
            // Fax send and scan depend only on ColorSend and are never "Off": colour send gives
            // "All", and anything else gives "BlackOnly".
            if (source.ColorSend.IsSend)
            {
                FunctionLimit.EnableFaxSend2 = "All";
                FunctionLimit.EnableScan2 = "All";
            }
            else
            {
                FunctionLimit.EnableFaxSend2 = "BlackOnly";
                FunctionLimit.EnableScan2 = "BlackOnly";
            }
            // Custom copy and scan patterns are always switched off, whatever dest held before.
            result.CopyCustomPattern.IsEnable = false;
            result.ScanCustomPattern.IsEnable = false;

            return (dest);
        }
        /// <summary>
        /// Copies the counter type and count into dest, creating dest when it is null.
        /// </summary>
        public static v4CTypeCounter ConvertTypeCounter(V32TypeCounter source, ref v4CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new v4CTypeCounter();
            }

            v4CTypeCounter result = dest;
            result.CounterType = source.CounterType;
            result.Count = source.Count;
            return (dest);
        }

        /// <summary>
        /// Copies the size code and count into dest, creating dest when it is null.
        /// </summary>
        public static v4CSizeCounter ConvertSizeCounter(V32SizeCounter source, ref v4CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new v4CSizeCounter();
            }

            v4CSizeCounter result = dest;
            result.SizeCode = source.SizeCode;
            result.Count = source.Count;
            return (dest);
        }
    }
}
