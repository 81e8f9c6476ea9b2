/*
 * Converts V3.0 abbreviation data down to the v2 DataObject model in two hops. The v3 package's
 * V30toV23 converter produces V2.3 data, and the v2 package's V23toV20 converter turns that into
 * the older model. Collections are either built new or moved into an existing list from a start
 * index, and single entries are converted one at a time.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV20.Address
{
    public class CAbbr
    {
        /// <summary>略称管理クラス(V2.7)を作成します</summary>
        /// <param name="sourceList">略称管理クラス(V3.0)</param>
        /// <returns>V2.7で作成した略称管理クラス</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
            CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            sourceList)
        {
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList));
        }
        /// <summary>V3.0の略称管理クラスをV2.7の略称管理クラスにV3.0の情報を移動します。</summary>
        /// <param name="sourceList"> 略称管理クラス(V3.0)</param>
        /// <param name="destList"> 略称管理クラス(V2.7)</param>
        /// <param name="intStartIndex"> 略称管理の開始インデックス</param>
        /// <returns>次に取り出すインデックス</returns>
        public static int
            MoveCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection sourceList,
            ref DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // The V3.0 list is first converted whole to a V2.3 collection. intStartIndex and
            // destList matter only to the final move, whose return value is the next index.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList),
                ref destList,
                intStartIndex);
        }
        /// <summary>略称管理クラスでV3.0の略称管理クラスからV2.7の略称管理クラスにV3.0の情報を移動</summary>
        /// <param name="source">略称管理クラス(V3.0)</param>
        /// <param name="dest">略称管理クラス(V2.7)</param>
        /// <returns>V2.7で変換した略称管理クラス</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
            ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr source,
            ref DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr dest)
        {
            // The V2.3 holder starts null and stays local. The second step receives the first
            // step's return value and the caller's dest by ref.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr rdest = null;

            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, ref rdest), ref dest);

        }
    }
}
