/// <summary>
/// CAbbr クラスの実装ファイル
/// </summary>
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V23toV716.Address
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
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbrCollection CreateCollection(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection sourceList)
        {
            // No direct V23-to-V716 converter is used. A complete V30 collection is built first
            // and then handed to the V30-to-V716 converter, which creates the returned collection.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection dest1 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList);

            return DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Address.CAbbr.CreateCollection(dest1);
        }

        /// <summary>
        /// コレクション移動処理
        /// </summary>
        /// <param name="sourceList">コピー元</param>
        /// <param name="destList">コピー先</param>
        /// <param name="intStartIndex">開始位置</param>
        /// <returns></returns>
        public static int MoveCollection(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection sourceList,
            ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbrCollection destList,
            int intStartIndex)
        {
            // This does not use the V23-to-V30 MoveCollection. Instead, the whole sourceList is
            // first copied into a new V30 collection, and only the V716 move that follows writes
            // into the caller's destList.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection source1 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList);

            // destList is passed on by ref, so the V716 converter can replace the caller's
            // collection. intStartIndex reaches only this step, and its int result is returned.
            return DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Address.CAbbr.MoveCollection(source1, ref destList, intStartIndex);
        }

        /// <summary>
        /// [短縮先] データ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbr ConvertItem(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr source,
            ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CAbbr dest)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr Src1 = null;
            // Src1 starts as null and is passed by ref. The returned V30 entry, not the caller's
            // dest, is what the V716 step converts, so dest is written only by that last call.
            Src1 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, ref Src1);

            return DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Address.CAbbr.ConvertItem(Src1, ref dest);
        }
        #endregion
    }
}
