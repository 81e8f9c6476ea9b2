/*
 * Converts abbreviation entries and collections from the V20 model to the V727 model by delegating
 * to the V20-to-V23, V23-to-V30 and V30-to-V727 converters in that order. Whole collections go
 * through each stage's CreateCollection. The paged MoveCollection path builds the V30 collection
 * the same way and uses the V727 stage's MoveCollection only for the last step.
 */
using V2 = DRADEVIO.bt.psa.v2;
using V3 = DRADEVIO.bt.psa.v3;
using V20 = DRADEVIO.bt.psa.v2.DataObject;
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using V30 = DRADEVIO.bt.psa.v4.DataObjectV727;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V20toV727.Address
{
    /// <summary>
    /// 略称情報変換クラス
    /// </summary>
    public class CAbbr
    {
        /// <summary>
        /// 略称情報コレクション作成
        /// </summary>
        /// <param name="sourceList">コピー元</param>
        /// <returns></returns>
        public static V30.Device.Address.CAbbrCollection CreateCollection(V20.Device.Address.CAbbrCollection sourceList)
        {
            return V30toV727.Address.CAbbr.CreateCollection(V3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)));
        }

        /// <summary>
        /// 略称情報コレクション差分作成
        /// </summary>
        /// <param name="sourceList">コピー元</param>
        /// <param name="destList">差分作成外部出力要求</param>
        /// <param name="intStartIndex">開始位置</param>
        /// <returns>最終ページ数</returns>
        public static int MoveCollection(V20.Device.Address.CAbbrCollection sourceList, ref V30.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // The first two stages always rebuild the complete collection from sourceList;
            // destList and intStartIndex matter only to the final V727 stage, whose int result is
            // returned unchanged.
            return V30toV727.Address.CAbbr.MoveCollection(V3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)),
                ref destList, intStartIndex);
        }

        /// <summary>
        /// 略称情報項目変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換先</returns>
        public static V30.Device.Address.CAbbr ConvertItem(V20.Device.Address.CAbbr source, ref V30.Device.Address.CAbbr dest)
        {
            // Both locals go in as null by ref and only the returned objects are passed on, so the
            // caller's dest is touched only by the last stage.
            V3.DataObjectV30.Device.Address.CAbbr v30 = null;
            V23.Device.Address.CAbbr v23 = null;
            return V30toV727.Address.CAbbr.ConvertItem(V3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, ref v23), ref v30), ref dest);
        }
    }
}
