//DataObject参照
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;

using  DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.AllToMonochrom.UserAuth
{
    #region クラス
    /// <summary>
    ///認証トラックコンバート処理
    /// </summary>
    public class CTrack
    {

        #region パブリックメソッド

        /// <summary>
        /// 認証トラックコレクションの一括変換処理
        /// </summary>
        /// <param name="sourceList">コレクション</param>
        /// <param name="oAppOption">Appオプション情報</param>
        public static void UpdateCollection(CTrackInfoCollection sourceList, CAppOption oAppOption)
        {
            // Each track in the collection is changed in place and nothing is returned, so an
            // empty collection leaves everything as it was. The option is read again for every
            // track, so all tracks in one call get the same BlackOnly rule.
            foreach(CTrackInfo objTrack in sourceList )
            {
                // Only the boolean is passed on, so UpdateTrack can also be called for a single
                // track without an App option object. Its copy, print and print-send
                // unauthenticated limits each go through ConvertFunctionLimitForMonochrom.
                UpdateTrack(objTrack, oAppOption.BulkFunctionConvertBluckOnlyIsTrue);
            }
        }

        /// <summary>
        /// 認証トラックコレクションの一括変換処理
        /// </summary>
        /// <param name="target">トラック情報</param>
        /// <param name="bBlackToAll">Appオプション情報</param>
        public static void UpdateTrack(CTrackInfo target, bool bBlackToAll)
        {
            //トラック単位設定の限定機能の正補正

            //トラック単位設定：未認証限定機能
            //コピー
            target.TrackSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnableCopy2, bBlackToAll);

            //プリント
            target.TrackSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrint2, bBlackToAll);

            //プリント送信
            target.TrackSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrintSend2, bBlackToAll);


        }
        #endregion
    }
    #endregion

}
