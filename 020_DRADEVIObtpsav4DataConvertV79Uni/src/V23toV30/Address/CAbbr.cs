/*
 * Exposes the V23 to V30 abbreviated-entry conversions under the V79 converter's namespace by
 * forwarding each call unchanged to the v3 library's method of the same name, so the results are
 * V30 objects, not V79 ones.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V23toV30.Address
{
    public class CAbbr
    {
        // 短縮情報のコレクションをV30へ変換（生成）
        public static v3.DataObjectV30.Device.Address.CAbbrCollection CreateCollection(v2.DataObjectV23.Device.Address.CAbbrCollection sourceList)
        {
            return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList);
        }

        // 短縮情報のコレクションを移動
        public static int MoveCollection(v2.DataObjectV23.Device.Address.CAbbrCollection sourceList, ref v3.DataObjectV30.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // destList is passed through by ref, so if the v3 converter replaces the collection,
            // the caller's variable sees the new one; the returned int comes straight from that
            // converter.
            return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, ref destList, intStartIndex);
        }

        // 短縮情報を変換
        public static v3.DataObjectV30.Device.Address.CAbbr ConvertItem(v2.DataObjectV23.Device.Address.CAbbr source,
                                                                        ref v3.DataObjectV30.Device.Address.CAbbr dest)
        {
            return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, ref dest);
        }
    }
}
