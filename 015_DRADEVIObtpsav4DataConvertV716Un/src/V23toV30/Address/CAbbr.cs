/// <summary>
/// CAbbr クラスの実装ファイル
/// </summary>
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V23toV30.Address
{
    /// <summary>
    /// [短縮先] データ変換
    /// </summary>
    public class CAbbr
    {
        #region パブリック メソッド
        /// <summary>
        /// 新規コレクション作成処理
        /// </summary>
        /// <param name="sourceList">コピー元</param>
        /// <returns>作成したコレクション</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection CreateCollection(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection sourceList)
        {
            // Passes the same arguments straight to the v3 library's V23-to-V30 CAbbr converter.
            // This class adds no logic, so results for null or empty lists are whatever that
            // converter produces.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList);
        }

        /// <summary>
        /// コレクション移動処理
        /// </summary>
        /// <param name="sourceList">コピー元</param>
        /// <param name="destList">コピー先</param>
        /// <param name="intStartIndex">開始位置</param>
        /// <returns>処理結果</returns>
        public static int MoveCollection(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection sourceList,
            ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection destList,
            int intStartIndex)
        {
            // destList is forwarded by ref, so the v3 converter may replace the caller's
            // collection reference. intStartIndex and the int result pass through unchanged.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, ref destList, intStartIndex);
        }

        /// <summary>
        /// [短縮先] データ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr ConvertItem(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr source,
            ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr dest)
        {
            // Forwards dest by ref, so any object the v3 converter assigns to it reaches the
            // caller along with the returned result.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, ref dest);
        }
        #endregion
    }
}
