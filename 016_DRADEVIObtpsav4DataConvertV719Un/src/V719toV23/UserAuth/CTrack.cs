/*
 * Converts V719 track information to V2.3: whole collections, a single track entry, and the track
 * setting, type counter and size counter parameters. Every method runs the V719toV30 converter
 * first and passes its V3.0 output to the V30toV23 converter. The collection methods give the
 * first stage no destination. ConvertItem takes dest by value, while the three parameter
 * converters take it by ref.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV23.UserAuth
{
    /// <summary>
    /// 認証－トラックの変換クラス
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// トラック情報のコレクションからトラック情報（(V2.3)～）のコレクションへ変換
        /// </summary>
        /// <param name="sourceList">認証バージョン(V4.x)</param>
        public static v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection CreateCollection(
            DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // The whole source collection is converted to V3.0 before the second stage is called.
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(
                V719toV30.UserAuth.CTrack.CreateCollection(sourceList));
        }

        /// <summary>
        /// トラック情報のコレクションからトラック情報（(V2.3)～）のコレクションへ、変換して移動
        /// </summary>
        /// <param name="sourceList">認証バージョン(V4.x)</param>
        public static int MoveCollection(
            DataObjectV719.Device.UserAuth.CTrackInfoCollection sourceList,
            ref v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection destList,
            int intStartIndex)
        {
            // Moving reuses CreateCollection for the first stage. Writing into destList from
            // intStartIndex, any replacement of destList, and the int result belong to the
            // V30toV23 MoveCollection.
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(
                V719toV30.UserAuth.CTrack.CreateCollection(sourceList), ref destList, intStartIndex);
        }

        /// <summary>
        /// トラック情報からトラック情報（(V2.3)～）へ変換
        /// </summary>
        /// <param name="source">認証バージョン(V4.x)</param>
        public static v2.DataObjectV23.Device.UserAuth.CTrackInfo ConvertItem(
          DataObjectV719.Device.UserAuth.CTrackInfo source,
          v2.DataObjectV23.Device.UserAuth.CTrackInfo dest)
        {
            // A null destination is passed to the first stage so it produces its own V3.0 entry.
            // dest is not a ref parameter, so the caller's variable is not reassigned and the
            // returned entry is the result to use.
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(V719toV30.UserAuth.CTrack.ConvertItem(source, null), dest);
        }

        /// <summary>
        /// トラック集計設定情報（V4.x）をトラック集計設定情報（V2.3）へ変換
        /// </summary>
        /// <param name="source">認証バージョン(V4.x)</param>
        public static v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(
            DataObjectV719.Device.UserAuth.Parameter.CTrackSetting source,
            ref v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // The V3.0 intermediate starts as null and is filled through ref by the first stage;
            // dest is forwarded by ref, so the second stage may replace it.
            v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting v30 = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(V719toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref v30), ref dest);
        }

        /// <summary>
        /// タイプカウンターをタイプカウンター（V2.3）へ変換
        /// </summary>
        /// <param name="source">認証バージョン(V4.x)</param>
        public static v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(
            DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source,
            ref v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Type counters take the same two-stage path through CTrack's counter converters in
            // both versions.
            v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter v30 = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(V719toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref v30), ref dest);
        }

        /// <summary>
        /// サイズカウンターをサイズカウンター（V2.3）へ変換
        /// </summary>
        /// <param name="source">認証バージョン(V4.x)</param>
        public static v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(
            DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source,
            ref v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Size counters follow the identical pattern, each stage using its own size-counter
            // converter.
            v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter v30 = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(V719toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref v30), ref dest);
        }
    }
}
