/*
 * Converts job-tracking data from V719 objects to v2 V20 objects: track info items and
 * collections, track settings, and type and size counters. Every method chains the V719-to-V30,
 * V30-to-V23 and V23-to-V20 converters, so a value always passes through the V30 and V23 shapes
 * before it reaches V20. The methods differ mainly in how the caller's destination is handed to
 * the final step.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV20.UserAuth
{
    using sCItem = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfo;
    using sCItemCollection = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CTrackInfoCollection;
    using sTrackSetting = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTrackSetting;
    using sTCounter = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CTypeCounter;
    using sSCounter = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter.CSizeCounter;
    using dCItem = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo;
    using dCItemCollection = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection;
    using dTrackSetting = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting;
    using dTCounter = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter;
    using dSCounter = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter;
    using dCItemV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo;
    using dCItemCollectionV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection;

    using V719toV30 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV30.UserAuth;

    using V30_TCounter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter;
    using V30_TCounterCollection = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection;
    using V30_SCounter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter;
    using V30_SCounterCollection = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounterCollection;
    using V30_TrackSetting = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting;

    using V30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth;

    using V23_TCounter = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter;
    using V23_TCounterCollection = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounterCollection;
    using V23_SCounter = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter;
    using V23_SCounterCollection = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounterCollection;
    using V23_TrackSetting = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting;

    using V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth;

    /// <summary>
    /// Jobトラックデータのデータ変換を行うクラス
    /// </summary>
    public class CTrack
    {
        #region 移送（CCreateCollection、CConvertItem)
        /// <summary>
        /// 移送用Collection生成
        /// </summary>
        /// <param name="sourceList">変換元Collection</param>
        /// <returns>変換後Collection</returns>
        public static dCItemCollection CreateCollection(sCItemCollection sourceList)
        {
            // Innermost first: the V719 collection becomes V30, the V30 collection becomes V23,
            // and the V23 collection becomes the returned V20 collection.
            return V23toV20.CTrack.CreateCollection(V30toV23.CTrack.CreateCollection(V719toV30.CTrack.CreateCollection(sourceList)));
        }
        /// <summary>
        /// 移送先Collectionを生成し、移送元から移送先へ変換しながらコピーして、コピーした件数を戻ります。
        /// </summary>
        /// <param name="sourceList">移送元Collection</param>
        /// <param name="destList">移送先Collection</param>
        /// <param name="intStartIndex">コピーを開始する位置（0からスタート）</param>
        /// <returns>コピーした件数</returns>
        public static int MoveCollection(sCItemCollection sourceList, ref dCItemCollection destList, int intStartIndex)
        {
            // destList and intStartIndex reach only the final step. The earlier two steps convert
            // the whole source collection, and the returned count is the one reported by the
            // V23-to-V20 MoveCollection.
            return V23toV20.CTrack.MoveCollection(V30toV23.CTrack.CreateCollection(V719toV30.CTrack.CreateCollection(sourceList)), ref destList, intStartIndex);
        }
        /// <summary>
        /// 個別データクラス移送
        /// </summary>
        /// <param name="source">変換元Collection</param>
        /// <param name="dest">変換後Collection</param>
        /// <returns>変換後Collection</returns>
        public static dCItem ConvertItem(sCItem source, dCItem dest)
        {
            // The first two steps get null as their destination, so only their return values are
            // used. dest is not passed by ref here, so the caller's variable is never reassigned,
            // and the converted item must be taken from the return value.
            return V23toV20.CTrack.ConvertItem(V30toV23.CTrack.ConvertItem(V719toV30.CTrack.ConvertItem(source, null), null), dest);
        }

        /// <summary>
        /// Converts a track setting through V30 and V23. The two temporaries exist only as ref
        /// targets and are not read afterwards. Only the caller's dest is passed by ref to the
        /// final step.
        /// </summary>
        public static dTrackSetting ConvertTrackSetting(sTrackSetting source, ref dTrackSetting dest)
        {
            V30_TrackSetting tmp1 = null;
            V23_TrackSetting tmp2 = null;
            return V23toV20.CTrack.ConvertTrackSetting(V30toV23.CTrack.ConvertTrackSetting
                (V719toV30.CTrack.ConvertTrackSetting(source, ref tmp1), ref tmp2), ref dest);
        }

        /// <summary>
        /// Same chain for a type counter. tmp1 and tmp2 are the V30 and V23 ref targets only.
        /// </summary>
        public static dTCounter ConvertTypeCounter(sTCounter source, ref dTCounter dest)
        {
            V30_TCounter tmp1 = null;
            V23_TCounter tmp2 = null;
            return V23toV20.CTrack.ConvertTypeCounter(V30toV23.CTrack.ConvertTypeCounter
                (V719toV30.CTrack.ConvertTypeCounter(source, ref tmp1), ref tmp2), ref dest);
        }

        /// <summary>
        /// Same chain for a size counter, with the caller's dest reaching only the V23-to-V20 step.
        /// </summary>
        public static dSCounter ConvertSizeCounter(sSCounter source, ref dSCounter dest)
        {
            V30_SCounter tmp1 = null;
            V23_SCounter tmp2 = null;
            return V23toV20.CTrack.ConvertSizeCounter(V30toV23.CTrack.ConvertSizeCounter
                (V719toV30.CTrack.ConvertSizeCounter(source, ref tmp1), ref tmp2), ref dest);
        }
        #endregion
    }
}
