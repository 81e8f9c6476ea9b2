/*
 * Rewrites the function limits of track entries in place for a monochrome target. UpdateCollection
 * walks every item and hands each one to UpdateTrack with the app option's BlackOnly flag.
 * UpdateTrack then sends the track setting's Copy2, Print2 and PrintSend2 values through
 * CCommon.ConvertFunctionLimitForMonochrom.
 */
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.AllToMonochrom.UserAuth
{
    public class CTrack
    {
        #region パブリック処理

        /// <summary>
        /// コレクション機能制限更新処理
        /// </summary>
        /// <param name="sourceList">[IN/OUT]コレクション情報</param>
        /// <param name="oAppOption">[IN]外部オプション</param>
        public static void UpdateCollection(DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfoCollection sourceList, CAppOption oAppOption)
        {
            // Only properties of each item change, not the collection itself, so the foreach
            // enumeration is not disturbed.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfo sourceItem in sourceList)
            {
                UpdateTrack(sourceItem, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            }
        }

        /// <summary>
        /// 機能制限設定更新処理
        /// </summary>
        /// <param name="target">[IN/OUT]機能制限設定</param>
        /// <param name="bBlackToAll">trueの場合モノクロだけの機能制限も「すべて許可」に、falseの場合モノクロだけの機能制限は「許可しない」に変更する。</param>
        public static void UpdateTrack(DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CTrackInfo target, bool bBlackToAll)
        {
            // Example: with bBlackToAll false, "BlackOnly" becomes "Off", "All" stays "All", and
            // null becomes an empty string.
            target.TrackSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnableCopy2, bBlackToAll);
            target.TrackSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrint2, bBlackToAll);
            target.TrackSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrintSend2, bBlackToAll);
        }

        #endregion

    }
}
