/*
 * Converts V23 track data into V79 objects: track-info collections, single track entries, track
 * settings, and type and size counters. Each method runs two existing converters in sequence,
 * first V23 to V30 and then V30 to V79, and returns whatever the second one returns. The
 * intermediate V30 objects stay local to each call and never reach the caller. Methods with a ref
 * dest forward that reference, so the final step can fill or replace the caller's object.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V23toV79.UserAuth
{
    public class CTrack
    {
        /// <summary>
        /// コレクション作成
        /// </summary>
        /// <param name="sourceList">変換元リスト</param>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // The V79 collection is built only from this V30 result, never from sourceList
            // directly.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection tmpList30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList);
            return DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.UserAuth.CTrack.CreateCollection(tmpList30);

        }

        /// <summary>
        /// リスト移動
        /// </summary>
        /// <param name="sourceList">移動元リスト</param>
        /// <param name="destList">移動先のリスト</param>
        /// <param name="intStartIndex">移動を開始するターゲット番号</param>
        /// <returns>移動完了数</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // The entire source list is converted to V30 regardless of intStartIndex. The index is
            // applied only by the V30-to-V79 MoveCollection, whose moved-item count is returned
            // unchanged.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection tmpList30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList);
            return DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.UserAuth.CTrack.MoveCollection(tmpList30, ref destList, intStartIndex);
       }

        /// <summary>
        /// トラック設定データ情報(各トラック)
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo source, 
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CTrackInfo dest)
        {
            // source3 is null, so the V23-to-V30 step gets no existing V30 object to fill, and its
            // return value is what carries the data on.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo source3 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo tmpData = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, source3);
			// dest is not a ref parameter here, so the caller's variable cannot be reassigned; the
			// returned V79 entry is the result.
			return DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.UserAuth.CTrack.ConvertItem(tmpData, dest);
        }

        /// <summary>
        /// トラック設定(各トラック設定データ両方に持つ使用制限・トラック数制限)
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting source,
            ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // source2 is passed by ref and then overwritten by the return value, so the next step
            // always uses the returned V30 setting.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting source2 = null;
            source2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref source2);

            return DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.UserAuth.CTrack.ConvertTrackSetting(source2, ref dest);
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source,
             ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Type counters follow the same null-start, ref-then-return pattern as the track
            // setting.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source2 = null;
            source2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref source2);

            return DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.UserAuth.CTrack.ConvertTypeCounter(source2, ref dest);
        }
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter source,
            ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Size counters repeat that pattern, with their own converter pair.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter source2 = null;
            source2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref source2);

            return DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.UserAuth.CTrack.ConvertSizeCounter(source2, ref dest);
        }
    }
}
