/*
 * Applies the monochrome function-limit conversion to every tracking entry of a collection,
 * changing each entry in place. UpdateCollection loops over the items, and UpdateTrack rewrites
 * the copy, print and print-send limits of one entry through
 * CCommon.ConvertFunctionLimitForMonochrom.
 */
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.AllToMonochrom.Common;
using CAppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.AllToMonochrom.UserAuth
{
	public class CTrack
    {
        /// <summary>
        /// 機能一覧を受け取り、上書きする
        /// </summary>
        /// <param name="sourceList">旧のオブジェクト</param>
        /// <param name="oAppOption">オプション</param>
        public static void UpdateCollection(CTrackInfoCollection sourceList, CAppOption oAppOption)
        {
            // An empty collection leaves nothing changed. The option flag is read again for each
            // item.
            foreach (CTrackInfo item in sourceList)
            {
                UpdateTrack(item, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            }
        }

        /// <summary>
        /// アプリ制御登録情報 - トラッキング制限機能クラスを更新
        /// </summary>
        /// <param name="target">ターゲット</param>
        /// <param name="bBlackToAll">false:BlackOnlyをOffに変更、true:BlackOnlyをAllに変更</param>
        public static void UpdateTrack(CTrackInfo target, bool bBlackToAll)
        {
            // The three fields are converted independently. For example, with bBlackToAll false,
            // the values BlackOnly, All and null become Off, All and empty.
            target.TrackSetting.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnableCopy2, bBlackToAll);
            target.TrackSetting.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrint2, bBlackToAll);
            target.TrackSetting.FunctionLimit.EnablePrintSend2 = CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrintSend2, bBlackToAll);
        }
    }
}
