/*
 * Converts department track records from V716 to V23. It covers whole collections, moves into an
 * existing V23 collection, single entries, and the track setting, type counter and size counter
 * parameters. Every method runs the matching V716-to-V30 converter first and passes its V30 result
 * to the V30-to-V23 converter, returning that result. Intermediate V30 objects are local to each
 * call, so nothing is shared between methods and calls can come in any order.
 */
using _V716 = DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth;
using _V716Param = DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter;
using _V716CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CTrackInfoCollection;
using _V716CTrackInfo = DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CTrackInfo;

using _V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using _V30Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;

using _V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using _V23Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter;
using CTrackInfoCollection = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection;
using CTrackInfo = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV23.UserAuth
{
    using _V30CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection;
    using _V30CTrackInfo = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo;
    using _V30CTrackSetting = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting;
    using _V30CTypeCounter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter;
    using _V30CSizeCounter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter;

    /// <summary>
    /// クラス名：CTrack
    /// クラス説明：DataObjectV716.CTrackからDataObjectV23.CTrackへの変換を行う
    /// 更新履歴：
    ///     2017.04.25  新規作成
    ///     Ver7.1.0 対応
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// メソッド名：CreateCollection
        /// メソッド説明：コレクションの作成
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static CTrackInfoCollection CreateCollection(_V716CTrackInfoCollection sourceList)
        {
            // Both hops return their own collection; the V30 one is dropped once the V23
            // collection is built.
            _V30CTrackInfoCollection v30 = V716toV30.UserAuth.CTrack.CreateCollection(sourceList);
            CTrackInfoCollection v23 = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(v30);
            return v23;
        }

        /// <summary>
        /// メソッド名：MoveCollection
        /// メソッド説明：想定外削除されているものを削除して抜き出し
        /// </summary>
        /// <param name="sourceList"></param>
        /// <param name="destList"></param>
        /// <returns></returns>
        public static int MoveCollection(_V716CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex)
        {
            // The first hop converts the whole source list with CreateCollection, and only the
            // second hop sees destList and intStartIndex. Its integer result is returned as is, so
            // its meaning is whatever the V30-to-V23 MoveCollection defines.
            _V30CTrackInfoCollection v716TOv30 = V716toV30.UserAuth.CTrack.CreateCollection(sourceList);
            int v30TOv23 = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(v716TOv30, ref destList, intStartIndex);
            return v30TOv23;
        }

        /// <summary>
        /// メソッド名：ConvertItem
        /// メソッド説明：V716からV23に変換を行う
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static CTrackInfo ConvertItem(_V716CTrackInfo source, CTrackInfo dest)
        {
            // The first hop gets a null target, so the V30 entry comes from that converter itself.
            // The caller's dest is passed by value to the second hop, so if that hop makes a new
            // object, the caller receives it only through the return value.
            _V30CTrackInfo v716TOv30 = V716toV30.UserAuth.CTrack.ConvertItem(source, null);
            CTrackInfo v30TOv23 = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(v716TOv30, dest);
            return v30TOv23;
        }

        /// <summary>
        /// メソッド名：ConvertTrackSetting
        /// メソッド説明：V716からV23に変換を行う
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static _V23Param.CTrackSetting ConvertTrackSetting(_V716Param.CTrackSetting source, ref _V23Param.CTrackSetting dest)
        {
            // This starts null so the first hop supplies the V30 setting through ref. Despite its
            // name, the local on the next line holds that V30 object.
            _V30CTrackSetting v716TOv30 = null;
            _V30CTrackSetting v30TOv23 = V716toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref v716TOv30);
            // dest is forwarded by ref, so an object the second hop assigns to it also ends up in
            // the caller's variable.
            _V23Param.CTrackSetting v23 = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(v30TOv23, ref dest);
            return v23;
        }

        /// <summary>
        /// Converts the per-type counter through V30 in the same two hops. A null intermediate is
        /// filled by the first hop, and the caller's dest is passed by ref to the second.
        /// </summary>
        public static _V23Param.CTypeCounter ConvertTypeCounter(_V716Param.CTypeCounter source, ref _V23Param.CTypeCounter dest)
        {
            _V30CTypeCounter v716TOv30 = null;
            _V30CTypeCounter v30TOv23 = V716toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref v716TOv30);
            _V23Param.CTypeCounter v23 = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(v30TOv23, ref dest);
            return v23;
        }

        /// <summary>
        /// This is the same two-hop path for the size counter; it differs from the type counter
        /// method only in the types it passes along.
        /// </summary>
        public static _V23Param.CSizeCounter ConvertSizeCounter(_V716Param.CSizeCounter source, ref _V23Param.CSizeCounter dest)
        {
            _V30CSizeCounter v716TOv30 = null;
            _V30CSizeCounter v30TOv23 = V716toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref v716TOv30);
            _V23Param.CSizeCounter v23 = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(v30TOv23, ref dest);
            return v23;
        }
    }
}
