/*
 * Converts V719 abbreviation data to the V2.3 format by chaining two converters: V719toV30 turns
 * the source into V3.0 objects, and the V30toV23 converter turns those into V2.3. Each method
 * builds the V3.0 intermediate itself and returns whatever the second stage returns, so the V3.0
 * objects are not handed back to the caller.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV23.Address
{
    /// <summary>
    /// 短縮.
    /// </summary>
    /// <remarks>短縮コレクションクラス</remarks>
    public class CAbbr
    {
        /// <summary>
        /// [V719]Collection=>[V2.3]Collectionへ変換します。
        /// </summary>
        public static v2.DataObjectV23.Device.Address.CAbbrCollection CreateCollection(
            DataObjectV719.Device.Address.CAbbrCollection sourceList)
        {
            return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(
                V719toV30.Address.CAbbr.CreateCollection(sourceList));
        }

        /// <summary>
        /// [V719]Collection=>[V2.3]Collectionへ変換して移動させます。
        /// </summary>
        public static int MoveCollection(
            DataObjectV719.Device.Address.CAbbrCollection sourceList
            , ref v2.DataObjectV23.Device.Address.CAbbrCollection destList
            , int intStartIndex)
        {
            // Only the first stage runs here. Writing into destList from intStartIndex, any
            // replacement of destList through ref, and the int result all come from the V30toV23
            // MoveCollection.
            return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(
                V719toV30.Address.CAbbr.CreateCollection(sourceList), ref destList, intStartIndex);
        }

        /// <summary>
        /// [V719]Item=>[V2.3]Itemへ変換します
        /// </summary>
        public static v2.DataObjectV23.Device.Address.CAbbr ConvertItem(
          DataObjectV719.Device.Address.CAbbr source,
          ref v2.DataObjectV23.Device.Address.CAbbr dest)
        {
            // A null intermediate is passed by ref so the first stage can create the V3.0 item
            // itself; dest goes straight to the second stage.
            v3.DataObjectV30.Device.Address.CAbbr v30 = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(
                V719toV30.Address.CAbbr.ConvertItem(source, ref v30), ref dest);
        }
    }
}
