/*
 * Forwards V23 to V30 conversions of track information to the v3 library converter, covering the
 * track-info collection, single track entries, track settings and the type and size counters. Each
 * method passes its arguments through and returns the v3 result unchanged. All behaviour therefore
 * belongs to the v3 converter, including how MoveCollection uses intStartIndex and what its int
 * result means.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V23toV30.UserAuth
{
    public class CTrack
    {
        // 2014/09/02
        // トラック情報のコレクションをV30へ変換（生成）
        public static v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection CreateCollection(v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // CreateCollection returns a V30 collection made from sourceList alone, whereas
            // MoveCollection below works on a destination the caller supplies, starting at
            // intStartIndex.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList);
        }

        // 2014/09/02
        // トラック情報のコレクション情報を移動
        public static int MoveCollection(v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection sourceList, ref v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, ref destList, intStartIndex);
        }

        // 2014/09/02
        // トラック情報を変換
        public static v3.DataObjectV30.Device.UserAuth.CTrackInfo ConvertItem(v2.DataObjectV23.Device.UserAuth.CTrackInfo source,
                                                                              v3.DataObjectV30.Device.UserAuth.CTrackInfo dest)
        {
            // Unlike the other methods here, dest is passed by value: the v3 converter can fill in
            // the object dest refers to, but any new object it creates reaches the caller only
            // through the return value.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest);
        }
        
        // 2014/09/08
        // トラック設定を変換
        public static v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting source,
                                                                                                    ref v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref dest);
        }
        
        // 2014/09/08
        // ユーザーカウンタを変換
        public static v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source,
                                                                                                  ref v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // The type and size counter conversions share their signatures with those in CUser but
            // are routed to the v3 CTrack converter, not the v3 CUser one.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref dest);
        }

        // 2014/09/08
        // サイズカウンタを変換
        public static v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter source,
                                                                                                  ref v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref dest);
        }
    }
}
