/*
 * Converts V40 authentication track entries, each holding a track setting plus optional usage
 * counters, into their V719 form. CreateCollection builds a new V719 collection with one converted
 * entry per source entry. MoveCollection writes converted source entries into existing destination
 * slots that are flagged Deleted or NotRegistered. Both go through ConvertItem, which relies on
 * ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter for the nested parts. Along the
 * way, the colour and black-and-white permissions of each track setting are turned into the V719
 * "All"/"BlackOnly"/"Off" function limit strings.
 */
using System;

using id = DRADEVIO.bt.psa.v4.DataObjectV40;
using od = DRADEVIO.bt.psa.v4.DataObjectV719;
using bt = DRADEVIO.bt.psa.v4;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V40toV719.UserAuth
{
    /// -----------------------------------------------------------------------------
    /// Project		 : AccessoryApp
    /// Class		 : UnityToUnity.V40toV719.UserAuth.CTrack
    ///
    /// -----------------------------------------------------------------------------
    /// <summary>
    /// 認証カウンター機種間相互変換クラス
    /// </summary>
    /// <remarks>
    /// </remarks>
    /// -----------------------------------------------------------------------------
    public class CTrack
    {

        #region "トラック設定コレクション変換"

        /// <summary>
        /// Every source entry is converted into a brand-new destination object, in source order. A
        /// null source entry makes ConvertItem return null, and that null is passed to Add.
        /// </summary>
        public static od.Device.UserAuth.CTrackInfoCollection CreateCollection(id.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            od.Device.UserAuth.CTrackInfoCollection wkdestCollection = new od.Device.UserAuth.CTrackInfoCollection();

            foreach (id.Device.UserAuth.CTrackInfo wkSourceTrackInfo in sourceList)
            {
                wkdestCollection.Add(ConvertItem(wkSourceTrackInfo, null));
            }

            return wkdestCollection;

        }

        /// <summary>
        /// Fills free destination slots at or after intStartIndex, a free slot being one flagged
        /// Deleted or NotRegistered, with source entries flagged Registered, Appended or Modified,
        /// in order, and returns how many were written. For example, slots 1 to 4 flagged
        /// Registered, NotRegistered, Deleted, Registered with a start of 1 give free slots [2, 3].
        /// The first two qualifying source entries go into slots 2 and 3, and the method returns 2.
        /// Fewer qualifying sources means a smaller count and some slots left unfilled.
        /// </summary>
        public static int MoveCollection(id.Device.UserAuth.CTrackInfoCollection sourceList, ref od.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // Starts as null and grows by one element for each free slot; Array.Resize creates the
            // array on the first call.
            int[] EditFlagAddToregistered = null;

            int intUpdateCount = 0;     //処理対象件数
            int intConvertedCount = 0;  //処理完了件数

            // Nothing is done when the start index is past the last slot.
            if (intStartIndex <= destList.Count - 1)
            {

                //登録もしくは削除要求のあるトラックエントリが保持されたインデックスの配列を作成
                for (int intCnt = intStartIndex; intCnt <= destList.Count - 1; intCnt++)
                {
                    switch (destList[intCnt].EditFlag)
                    {
                        case od.Device.Common.CEnumDefine.EEditFlag.Deleted: //削除対象
                        case od.Device.Common.CEnumDefine.EEditFlag.NotRegistered:  //登録対象
                            Array.Resize(ref EditFlagAddToregistered, intUpdateCount + 1);
                            EditFlagAddToregistered[intUpdateCount] = intCnt;
                            intUpdateCount += 1;
                            break;
                        default:
                            break;
                    }
                }

                if (intUpdateCount > 0)
                { //処理対象件数が０以上の場合
                    //変換一時保持配列にブリッジのトラックエントリ情報を変換しながら移動
                    foreach (id.Device.UserAuth.CTrackInfo wkSourceTrackInfo in sourceList)
                    {
                        // Once every free slot has been filled, the remaining source entries are
                        // not converted.
                        if (intConvertedCount >= intUpdateCount)
                        {
                            break;
                        }
                        switch (wkSourceTrackInfo.EditFlag)
                        {
                            case id.Device.Common.CEnumDefine.EEditFlag.Registered:
                            case id.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case id.Device.Common.CEnumDefine.EEditFlag.Modified:
                                //変換
                                ConvertItem(wkSourceTrackInfo, destList[EditFlagAddToregistered[intConvertedCount]]);
                                intConvertedCount += 1;
                                break;
                            default:
                                break;
                        }
                    }
                }
            }
            return intConvertedCount;
        }

        #endregion




        #region "プライベートメソッド"

        /// -----------------------------------------------------------------------------
        /// <summary>
        /// 認証トラックカウンター情報変換処理
        /// </summary>
        /// <returns>認証トラック情報クラス</returns>
        /// <remarks></remarks>
        /// -----------------------------------------------------------------------------
        public static od.Device.UserAuth.CTrackInfo ConvertItem(id.Device.UserAuth.CTrackInfo source, od.Device.UserAuth.CTrackInfo dest)
        {
            // A null source returns null at once, without creating or touching dest.
            if (source == null)
            {
                return null;
            }

            if (dest == null)
            {
                dest = new od.Device.UserAuth.CTrackInfo();
            }

            // Because the work variable is null, ConvertTrackSetting allocates a fresh setting, so
            // a reused dest gets a new TrackSetting object rather than an updated one.
            od.Device.UserAuth.Parameter.CTrackSetting wkTrackSetting = null;

            var _with1 = dest;

            //TrackSetting
            _with1.TrackSetting = ConvertTrackSetting(source.TrackSetting, ref wkTrackSetting);


            //TrackCounter
            if (source.TrackCounter != null)
            {
                // A new counter object and new lists are created each time, so counters from an
                // earlier conversion into the same dest are not merged in.
                _with1.TrackCounter = new od.Device.UserAuth.Parameter.CTrackCounter();

                var _with2 = _with1.TrackCounter;
                _with2.TrackID = source.TrackCounter.TrackID;
                _with2.TrackType = source.TrackCounter.TrackType;

                int intIndex = 0;

                //トータルカウンタ
                _with2.TotalCounterList = new od.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (intIndex = 0; intIndex <= source.TrackCounter.TotalCounterList.Count - 1; intIndex++)
                {
                    od.Device.UserAuth.Parameter.CTypeCounter wkTotalCounterList = null;
                    _with2.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList[intIndex], ref wkTotalCounterList));
                }

                //コピーカウンタ
                _with2.CopyCounterList = new od.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (intIndex = 0; intIndex <= source.TrackCounter.CopyCounterList.Count - 1; intIndex++)
                {
                    od.Device.UserAuth.Parameter.CTypeCounter wkCopyCounterList = null;
                    _with2.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList[intIndex], ref wkCopyCounterList));
                }

                //プリントカウンタ
                _with2.PrintCounterList = new od.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (intIndex = 0; intIndex <= source.TrackCounter.PrintCounterList.Count - 1; intIndex++)
                {
                    od.Device.UserAuth.Parameter.CTypeCounter wkPrintCounterList = null;
                    _with2.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList[intIndex], ref wkPrintCounterList));
                }

                //ＦＡＸカウンタ
                _with2.ScanFaxCounterList = new od.Device.UserAuth.Parameter.CTypeCounterCollection();
                for (intIndex = 0; intIndex <= source.TrackCounter.ScanFaxCounterList.Count - 1; intIndex++)
                {
                    od.Device.UserAuth.Parameter.CTypeCounter wkScanFaxCounterList = null;
                    _with2.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList[intIndex], ref wkScanFaxCounterList));
                }

                //サイズ別カウンタ
                _with2.TotalSizeCounterList = new od.Device.UserAuth.Parameter.CSizeCounterCollection();

                for (intIndex = 0; intIndex <= source.TrackCounter.TotalSizeCounterList.Count - 1; intIndex++)
                {
                    od.Device.UserAuth.Parameter.CSizeCounter wkTotalSizeCounterList = null;
                    _with2.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList[intIndex], ref wkTotalSizeCounterList));
                }
            }

            //ＥｄｉｔＦｌａｇ
            _with1.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            //ｲﾝﾀｰﾎﾞｰ対応(カウンタクリア状態フラグ）
            _with1.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest;
        }


        /// -----------------------------------------------------------------------------
        /// <summary>
        /// トラック設定情報変換処理
        /// </summary>
        /// <returns>トラック設定情報クラス</returns>
        /// <remarks></remarks>
        /// -----------------------------------------------------------------------------
        public static od.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(id.Device.UserAuth.Parameter.CTrackSetting source, ref od.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            if (dest == null)
            {
                dest = new od.Device.UserAuth.Parameter.CTrackSetting();
            }

            var _with3 = dest;

            _with3.TrackID = source.TrackID;
            _with3.TrackType = source.TrackType;
            _with3.TrackName = source.TrackName;
            _with3.TrackInfo = source.TrackInfo;
            _with3.EnableTrackPassword = source.EnableTrackPassword;
            // The track password and its enable flag are copied unchanged.
            _with3.TrackPassword = source.TrackPassword;

            var _with4 = _with3.TotalPrint;
            _with4.Limit = source.TotalPrint.Limit;
            _with4.IsLimitOn = source.TotalPrint.IsLimitOn;

            var _with5 = _with3.BwPrint;
            _with5.IsLimitOn = source.BwPrint.IsLimitOn;
            _with5.IsPrint = source.BwPrint.IsPrint;
            _with5.Limit = source.BwPrint.Limit;

            var _with6 = _with3.ColorPrint;
            _with6.IsLimitOn = source.ColorPrint.IsLimitOn;
            _with6.IsPrint = source.ColorPrint.IsPrint;
            _with6.Limit = source.ColorPrint.Limit;

            _with3.ColorSend.IsSend = source.ColorSend.IsSend;

            // Both forms of the box number limit, the flag and value pairs, are copied across
            // unchanged.
            var _with7 = _with3.BoxNumberLimit;
            _with7.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            _with7.Limit = source.BoxNumberLimit.Limit;
            _with7.LimitOn = source.BoxNumberLimit.LimitOn;
            _with7.LimitValue = source.BoxNumberLimit.LimitValue;


            //双方向印刷対応（V513）
            var _with8 = _with3.FunctionLimit;

            // Copy, print send and print share one level, derived from the two print permissions.
            // Colour allowed gives "All" whether or not black-and-white is allowed, only
            // black-and-white gives "BlackOnly", and neither gives "Off". For example,
            // ColorPrint.IsPrint true and BwPrint.IsPrint false give "All".
            if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint)
            { // モノクロプリント、カラープリント解除
                _with8.EnableCopy2 = "All";
                _with8.EnablePrintSend2 = "All";
                _with8.EnablePrint2 = "All";
            }
            else if (source.ColorPrint.IsPrint == false && source.BwPrint.IsPrint)
            { //カラープリント解除
                _with8.EnableCopy2 = "BlackOnly";
                _with8.EnablePrintSend2 = "BlackOnly";
                _with8.EnablePrint2 = "BlackOnly";
            }
            else if (source.ColorPrint.IsPrint && source.BwPrint.IsPrint == false)
            { // モノクロプリント解除
                _with8.EnableCopy2 = "All";
                _with8.EnablePrintSend2 = "All";
                _with8.EnablePrint2 = "All";
            }
            else
            {
                _with8.EnableCopy2 = "Off";
                _with8.EnablePrintSend2 = "Off";
                _with8.EnablePrint2 = "Off";
            }


            // Fax send and scan are never set to "Off" here: colour sending gives "All" and
            // otherwise both are "BlackOnly".
            if (source.ColorSend.IsSend)
            {
                _with8.EnableFaxSend2 = "All";
                _with8.EnableScan2 = "All";
            }
            else
            {
                _with8.EnableFaxSend2 = "BlackOnly";
                _with8.EnableScan2 = "BlackOnly";
            }

            // Custom patterns are switched off in every converted setting, whatever the source
            // holds.
            _with3.CopyCustomPattern.IsEnable = false;
            _with3.ScanCustomPattern.IsEnable = false;


            //双方向印刷対応（V513）

            return dest;
        }


        /// -----------------------------------------------------------------------------
        /// <summary>
        /// トータルカウンタ情報変換処理
        /// </summary>
        /// <returns>トータルカウンタ情報クラス</returns>
        /// <remarks></remarks>
        /// -----------------------------------------------------------------------------
        public static od.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(id.Device.UserAuth.Parameter.CTypeCounter source, ref od.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new od.Device.UserAuth.Parameter.CTypeCounter();
            }

            var _with10 = dest;

            _with10.CounterType = source.CounterType;
            _with10.Count = source.Count;

            return dest;
        }


        /// -----------------------------------------------------------------------------
        /// <summary>
        /// サイズ別カウンタ情報変換処理
        /// </summary>
        /// <returns>サイズ別カウンタ情報クラス</returns>
        /// <remarks></remarks>
        /// -----------------------------------------------------------------------------
        public static od.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(id.Device.UserAuth.Parameter.CSizeCounter source, ref od.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new od.Device.UserAuth.Parameter.CSizeCounter();
            }

            var _with11 = dest;

            _with11.SizeCode = source.SizeCode;
            _with11.Count = source.Count;

            return dest;
        }

        #endregion
    }

}
