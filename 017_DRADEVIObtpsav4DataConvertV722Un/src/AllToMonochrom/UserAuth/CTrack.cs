/*
 * Updates every track in a track collection in place for the Monochrom model. Each track goes to
 * UpdateTrack with the app option's BlackOnly flag, and UpdateTrack rewrites the three *2
 * function-limit strings of TrackSetting through CCommon.ConvertFunctionLimitForMonochrom.
 */
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.AllToMonochrom.Common;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.AllToMonochrom.UserAuth
{
    /// <summary>
    /// 認証装置アカウントトラック情報コレクション(Monochromモデル用)
    /// </summary>
	public class CTrack
    {
        /// <summary>
        /// 認証装置アカウントトラック情報コレクションを更新する。（設定値が false の場合は書き込みは行われない。）
        /// </summary>
        /// <param name="sourceList">認証装置アカウントトラック情報コレクション</param>
        public static void UpdateCollection(CTrackInfoCollection sourceList, CAppOption oAppOption)
        {
            foreach (CTrackInfo objItem in sourceList)
            {
                // The option is read again for each item, and an empty collection changes nothing.
                UpdateTrack(objItem, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            }
        }

        /// <summary>
        /// 認証装置アカウントトラック情報コレクションを更新する。（設定値が false の場合は書き込みは行われない。）
        /// </summary>
        /// <param name="target">認証装置アカウントトラック情報</param>
        public static void UpdateTrack(CTrackInfo target, bool bBlackToAll)
        {
            // 機能制限
            target.TrackSetting.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnableCopy2, bBlackToAll);
            // Repeated passes do not all give the same result: a null field becomes "" on the
            // first pass and "Off" on the next. "All" and "Off" stay as they are.
            target.TrackSetting.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrint2, bBlackToAll);
            target.TrackSetting.FunctionLimit.EnablePrintSend2 = CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrintSend2, bBlackToAll);
        }
    }
}
