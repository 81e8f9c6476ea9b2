/*
 * Converts V2.3 track permission data to V7.2 by chaining the V2.3-to-V3.0 and V3.0-to-V7.2 CTrack
 * converters. Whole collections, moves into an existing collection from a start index, single
 * track entries, track settings, and the per-type and per-size counters each get a wrapper. Each
 * wrapper builds a V3.0 intermediate and feeds it straight into the matching V7.2 call. The class
 * keeps no state, so its methods can be called in any order. Results, exceptions and null handling
 * come from the two underlying converters.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V23toV722.UserAuth
{
    public class CTrack
    {
        /// <summary>トラック権限情報管理クラス(V7.2)を作成します</summary>
        /// <param name="sourceList">トラック権限情報管理クラス(V2.3)</param>
        /// <returns>V7.2で作成したトラック権限情報管理クラス</returns>
        public static DataObjectV722.Device.UserAuth.CTrackInfoCollection
            CreateCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            sourceList)
        {
            // The inner call yields a complete V3.0 collection, which the outer call turns into a
            // V7.2 collection. Neither step receives a caller-owned destination.
            return DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.UserAuth.CTrack.CreateCollection(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList));
        }
        /// <summary>V2.3のトラック権限情報管理クラスをV7.2のトラック権限情報管理クラスにV2.3の情報を移動します。</summary>
        /// <param name="sourceList">トラック権限情報管理クラス(V2.3)</param>
        /// <param name="destList">トラック権限情報管理クラス(V7.2)</param>
        /// <param name="intStartIndex">認証ユーザ設定の開始インデックス</param>
        /// <returns>次に取り出すインデックス</returns>
        public static int
            MoveCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection sourceList,
            ref DataObjectV722.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // The source is converted whole to a V3.0 collection on every call, whatever
            // intStartIndex is. intStartIndex and destList go only to the V7.2 move, whose result
            // is returned as the next index. destList is by ref, so a collection created or
            // replaced in that step reaches the caller.
            return DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.UserAuth.CTrack.MoveCollection(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList),
                ref destList,
                intStartIndex);
        }
        /// <summary>V2.3のトラック権限情報管理クラスをV7.2のトラック権限情報管理クラスにV2.3の情報を移動します。</summary>
        /// <param name="source">トラック権限情報管理クラス(V2.3)</param>
        /// <param name="dest">トラック権限情報管理クラス(V7.2)</param>
        /// <returns>V7.2で変換したトラック権限情報管理クラス</returns>
        public static DataObjectV722.Device.UserAuth.CTrackInfo
            ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo source,
            DataObjectV722.Device.UserAuth.CTrackInfo dest)
        {
            // A typed null is given as the V3.0 destination, so no caller object takes part in the
            // first step. The cast fixes the null's compile-time type for overload resolution.
            // dest is passed by value, so a new item made in the V7.2 step reaches the caller only
            // as the return value.
            return DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.UserAuth.CTrack.ConvertItem(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source,
                (DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo)null), dest);
        }

        /// <summary>トラック設定クラスでV2.3のトラック設定クラスからV7.2トラック設定クラスにV2.3の情報を移動</summary>
        /// <param name="source">トラック設定クラス(V2.3)</param>
        /// <param name="dest">トラック設定クラス(V7.2)</param>
        /// <returns>V7.2で変換したトラック設定クラス</returns>
        public static DataObjectV722.Device.UserAuth.Parameter.CTrackSetting
            ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            source, ref DataObjectV722.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // The V3.0 intermediate lives only in this call. Its starting null is passed by ref,
            // and whatever the first step returns is what the V7.2 step converts.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting rdest = null;
            return DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.UserAuth.CTrack.ConvertTrackSetting(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref rdest), ref dest);
        }

        /// <summary>カウンタクラスでV2.3の種類別カウンタクラスからV7.2の種類別カウンタクラスにV2.3の情報を移動</summary>
        /// <param name="source">カウンタクラス(V2.3)</param>
        /// <param name="dest">カウンタクラス(V7.2)</param>
        /// <returns>V7.2で変換したカウンタクラス</returns>
        public static DataObjectV722.Device.UserAuth.Parameter.CTypeCounter
            ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            source, ref DataObjectV722.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Type counters use the same pattern. The local V3.0 holder starts null, and the V7.2
            // result can also be written back to the caller through dest.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter rdest = null;
            return DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.UserAuth.CTrack.ConvertTypeCounter(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref rdest), ref dest);
        }

        /// <summary>カウンタクラスでV2.3のサイズ別カウンタクラスからV7.2のサイズ別カウンタクラスにV2.3の情報を移動</summary>
        /// <param name="source">カウンタクラス(V2.3)</param>
        /// <param name="dest">カウンタクラス(V7.2)</param>
        /// <returns>V7.2で変換したカウンタクラス</returns>
        public static DataObjectV722.Device.UserAuth.Parameter.CSizeCounter
            ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            source, ref DataObjectV722.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Size counters follow the same two steps. They go through CTrack's converters, not
            // through CUser's counter methods of the same name.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter rdest = null;
            return DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.UserAuth.CTrack.ConvertSizeCounter(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref rdest), ref dest);

        }
    }
}
