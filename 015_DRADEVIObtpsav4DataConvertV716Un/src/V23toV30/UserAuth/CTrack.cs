/// <summary>
/// CTrack クラスの実装ファイル
/// </summary>
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V23toV30.UserAuth
{
    /// <summary>
    /// [部門] データ変換
    /// </summary>
    public class CTrack
    {
        #region パブリック メソッド
        /// <summary>
        /// 新規コレクション作成処理
        /// </summary>
        /// <param name="sourceList">コピー元</param>
        /// <returns>作成したコレクション</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection CreateCollection(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // Every method here hands its arguments, unchanged, to the same-named method of the v3
            // library's V23-to-V30 CTrack converter and returns its result. This class adds no
            // checks, so null or empty collections behave exactly as they do there.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList);
        }

        /// <summary>
        /// コレクション移動処理
        /// </summary>
        /// <param name="sourceList">コピー元</param>
        /// <param name="destList">コピー先</param>
        /// <param name="intStartIndex">開始位置</param>
        /// <returns>処理結果</returns>
        public static int MoveCollection(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection sourceList,
            ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection destList,
            int intStartIndex)
        {
            // destList goes by ref, so the v3 converter may replace the caller's collection
            // reference. intStartIndex and the returned int pass through without interpretation.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, ref destList, intStartIndex);
        }

        /// <summary>
        /// [部門] データ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo ConvertItem(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo source,
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo dest)
        {
            // Unlike the other methods here, dest is taken by value. The converter can fill the
            // instance passed in or return another, but it cannot change which object the caller's
            // variable refers to.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest);
        }

        /// <summary>
        /// [部門設定] データ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting source,
            ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // Track settings, type counters and size counters each have their own converter, all
            // using the ref dest pattern. A caller can therefore convert one parameter object
            // without a whole CTrackInfo.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref dest);
        }

        /// <summary>
        /// [種類別カウンター] データ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source,
            ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // A ref dest lets the v3 converter fill an existing counter or assign a new one. The
            // caller sees whichever object ends up in dest, and the return value as well.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref dest);
        }

        /// <summary>
        /// [サイズ別カウンター] データ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter source,
            ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Size counters are forwarded the same way as type counters. The arguments pass
            // through one for one, so changing this signature means changing the matching v3
            // method too.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref dest);
        }
        #endregion
    }
}
