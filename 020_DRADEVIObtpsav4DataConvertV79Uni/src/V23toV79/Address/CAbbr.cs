/*
 * Converts V23 abbreviated-entry data to V79 in two steps: first to V30 through the v3 library
 * converter, then from V30 to V79. Each method feeds the first step's result straight into the
 * second.
 */
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V23toV79.Address
{
    public class CAbbr
    {
        // 2014/09/02
        // 短縮情報のコレクション（情報クラス）をV79へ変換（生成）
        public static v4.DataObjectV79.Device.Address.CAbbrCollection CreateCollection(v2.DataObjectV23.Device.Address.CAbbrCollection sourceList)
        {
            return v4.DataConvertV79.UnityToUnity.V30toV79.Address.CAbbr.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList));
        }

        // 2014/09/02
        // 短縮情報のコレクション"int"を移動
        public static int MoveCollection(v2.DataObjectV23.Device.Address.CAbbrCollection sourceList, ref v4.DataObjectV79.Device.Address.CAbbrCollection destList, int intStartIndex)
        {
            // The source is first made into a fresh V30 collection with CreateCollection, and only
            // that temporary collection is moved into destList from intStartIndex; the int result
            // comes from the V30 to V79 converter.
            return v4.DataConvertV79.UnityToUnity.V30toV79.Address.CAbbr.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList), ref destList, intStartIndex);
        }

        // 2014/09/02
        // 短縮情報を変換
        public static v4.DataObjectV79.Device.Address.CAbbr ConvertItem(v2.DataObjectV23.Device.Address.CAbbr source,
                                                                        ref v4.DataObjectV79.Device.Address.CAbbr dest)
        {
            // The V30 intermediate starts null and is passed by ref as the first stage's slot;
            // only the V30 object that stage returns is passed on to the second stage.
            v3.DataObjectV30.Device.Address.CAbbr objV30 = null;
            return v4.DataConvertV79.UnityToUnity.V30toV79.Address.CAbbr.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, ref objV30), ref dest);
        }
    }
}
