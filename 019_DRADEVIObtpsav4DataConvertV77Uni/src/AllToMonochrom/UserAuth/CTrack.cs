/*
 * Rewrites the copy, print and print-send function-limit strings of each track-authentication
 * entry for a monochrome target. UpdateCollection walks the collection and passes each entry to
 * UpdateTrack, together with the AppOption's BlackOnly-to-All flag. UpdateTrack replaces the three
 * strings in place with the result of CCommon.ConvertFunctionLimitForMonochrom. With the flag set,
 * "BlackOnly" becomes "All"; otherwise it becomes "Off". Entries are changed in place and none are
 * added or removed.
 */
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.AllToMonochrom.UserAuth
{
    /// <summary>
    /// トラック認証データクラス
    /// フルカラー機から、モノクロ機へ変換する。
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// 認証情報のコレクションを変換する。
        /// </summary>
        /// <param name="sourceList">変換元のコレクションオブジェクト</param>
        /// <param name="oAppOption">AppOption情報</param>
        public static void UpdateCollection(CTrackInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Only members of each entry are reassigned, so the collection is not modified while
            // the foreach enumerates it.
            foreach (CTrackInfo objItem in sourceList)
            {
                // The flag is read from oAppOption once per entry. A collection holding three
                // tracks therefore gets three reads of the same value.
                UpdateTrack(objItem, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            }
        }


        /// <summary>
        /// 認証情報（オブジェクト）を変換する。
        /// </summary>
        /// <param name="target">変換元のオブジェクト</param>
        /// <param name="bBlackToAll">モノクロからすべて</param>
        public static void UpdateTrack(CTrackInfo target, bool bBlackToAll)
        {
            // [本機][コピー]                          = "モノクロ"
            target.TrackSetting.FunctionLimit.EnableCopy2 = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(
                                                                target.TrackSetting.FunctionLimit.EnableCopy2, bBlackToAll);

            // [本機][プリント]                        = "モノクロ"
            target.TrackSetting.FunctionLimit.EnablePrint2 = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(
                                                                target.TrackSetting.FunctionLimit.EnablePrint2, bBlackToAll);

            // [本機][送って保存]                      = "モノクロ"
            target.TrackSetting.FunctionLimit.EnablePrintSend2 = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(
                                                                    target.TrackSetting.FunctionLimit.EnablePrintSend2, bBlackToAll);
        }
    }
}
