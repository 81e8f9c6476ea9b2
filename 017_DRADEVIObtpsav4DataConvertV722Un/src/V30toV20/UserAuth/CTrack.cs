/*
 * Converts V3.0 track permission data down to the v2 DataObject model by chaining the V30toV23 and
 * V23toV20 CTrack converters. It covers whole collections, moves into an existing collection from
 * a start index, single track entries, track settings, and the type and size counters. Each method
 * hands the intermediate V2.3 value straight from one converter to the next without inspecting it.
 * Validation and null handling are therefore whatever those two converters do.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV20.UserAuth
{
    public class CTrack
    {
        /// <summary>トラック権限情報管理クラス(V2.7)を作成します</summary>
        /// <param name="sourceList">トラック権限情報管理クラス(V3.0)</param>
        /// <returns>V2.7で作成したトラック権限情報管理クラス</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
            CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            sourceList)
        {
            // A V2.3 collection is built from the V3.0 list, and a v2 collection is built from
            // that. Neither step receives a caller-owned destination.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList));
        }
        /// <summary>V3.0のトラック権限情報管理クラスをV2.7のトラック権限情報管理クラスにV3.0の情報を移動します。</summary>
        /// <param name="sourceList">トラック権限情報管理クラス(V3.0)</param>
        /// <param name="destList">トラック権限情報管理クラス(V2.7)</param>
        /// <param name="intStartIndex">認証ユーザ設定の開始インデックス</param>
        /// <returns>次に取り出すインデックス</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            sourceList, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
            destList, int intStartIndex)
        {
            // The V3.0 source becomes a complete V2.3 collection through CreateCollection first,
            // independent of intStartIndex. The V23toV20 move then works from intStartIndex into
            // destList, and its return value is passed back as the next index. Because destList is
            // by ref, any collection that step allocates or swaps in is what the caller ends up
            // holding.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList),
                ref destList,
                intStartIndex);
        }
        /// <summary>V3.0のトラック権限情報管理クラスをV2.7のトラック権限情報管理クラスにV3.0の情報を移動します。</summary>
        /// <param name="source">トラック権限情報管理クラス(V3.0)</param>
        /// <param name="dest">トラック権限情報管理クラス(V2.7)</param>
        /// <returns>V2.7で変換したトラック権限情報管理クラス</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
            ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo source,
            DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo dest)
        {
            // The plain null is the V2.3 destination for the first step. dest is by value, so a
            // new v2 item made by the second step reaches the caller only as the return value.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, null), dest);
        }

        /// <summary>トラック設定クラスでV3.0のトラック設定クラスからV2.7トラック設定クラスにV3.0の情報を移動</summary>
        /// <param name="source">トラック設定クラス(V3.0)</param>
        /// <param name="dest">トラック設定クラス(V2.7)</param>
        /// <returns>V2.7で変換したトラック設定クラス</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // This local V2.3 holder is passed by ref to the first step and then discarded. The
            // caller's dest goes by ref to the second step only.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting rdest = null;
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, ref rdest), ref dest);
        }

        /// <summary>カウンタクラスでV3.0の種類別カウンタクラスからV2.7の種類別カウンタクラスにV3.0の情報を移動</summary>
        /// <param name="source">カウンタクラス(V3.0)</param>
        /// <param name="dest">カウンタクラス(V2.7)</param>
        /// <returns>V2.7で変換したカウンタクラス</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Type counters use CTrack's own converters on both hops, with the same local-holder
            // pattern.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter rdest = null;
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, ref rdest), ref dest);
        }

        /// <summary>カウンタクラスでV3.0のサイズ別カウンタクラスからV2.7のサイズ別カウンタクラスにV3.0の情報を移動</summary>
        /// <param name="source">カウンタクラス(V3.0)</param>
        /// <param name="dest">カウンタクラス(V2.7)</param>
        /// <returns>V2.7で変換したカウンタクラス</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Size counters likewise go from V3.0 to V2.3 to v2 through CTrack's
            // ConvertSizeCounter pair.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter rdest = null;
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, ref rdest), ref dest);
        }
    }
}
