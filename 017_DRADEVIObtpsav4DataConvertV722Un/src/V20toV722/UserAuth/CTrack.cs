using System;

using DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V20toV722.UserAuth
{
    /// <summary>
    /// UserAuth Track Convert Class
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// Convert CTrackInfoCollection v2.0 to v7.22
        /// </summary>
        /// <param name="sourceList">source object ( CTrackInfoCollection v2.0 )</param>
        /// <returns>Return destinate ( CTrackInfoCollection v7.22 )</returns>
        public static CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // Converts in three steps, v2.0 to v2.3, v2.3 to v3.0, then v3.0 to v7.22. Each step
            // takes the previous result, so the order cannot change.
            return V30toV722.UserAuth.CTrack.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)));
        }

        /// <summary>
        /// Copy v2.0 TrackInfo to TrackInfo v7.22 ( Change index )
        /// </summary>
        /// <param name="sourceList">source object ( TrackInfo v2.0 )</param>
        /// <param name="destList">destination objet ( TrackInfo v7.22 )</param>
        /// <param name="intStartIndex">Start index for TrackInfo v7.22</param>
        /// <returns>Return next index for TrackInfo v7.22</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex)
        {
            // The v2.0 list is first built into a fresh v3.0 collection. Only the last step
            // receives destList and intStartIndex, and its return value is passed back as the next
            // index.
            return V30toV722.UserAuth.CTrack.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), ref destList, intStartIndex);
        }

        /// <summary>
        /// Convert TrackInfo v2.0 to v7.22
        /// </summary>
        /// <param name="source">source object ( CTrackInfo v2.0 )</param>
        /// <param name="dest">destinate object ( CTrackInfo v7.22 )</param>
        /// <returns>Return destinate ( CTrackInfo v7.22 )</returns>
        public static CTrackInfo ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo source, CTrackInfo dest)
        {
            // The two intermediate steps get null as their destination. Only the final step
            // receives the caller's dest.
            return V30toV722.UserAuth.CTrack.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, null), null),
                                                         dest);
        }

        /// <summary>
        /// Convert Track Setting v2.0 to v7.22
        /// </summary>
        /// <param name="source">source object ( v2.0 )</param>
        /// <param name="dest">destinate obejct ( v7.22 )</param>
        /// <returns>return destinate ( v7.22 )</returns>
        public static CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting source, ref CTrackSetting dest)
        {
            // These locals receive the v2.3 and v3.0 intermediate results by ref and are never
            // handed back, so the caller gets only the v7.22 object.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting destV23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting destV30 = null;

            // The order is fixed: v2.0 to v2.3, then v3.0, then v7.22 into dest.
            return V30toV722.UserAuth.CTrack.ConvertTrackSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, ref destV23), ref destV30), ref dest);
        }

        /// <summary>
        /// Convert Type Counter v2.0 to v7.22
        /// </summary>
        /// <param name="source">source object ( v2.0 )</param>
        /// <param name="dest">destinate obejct ( v7.22 )</param>
        /// <returns>return destinate ( v7.22 )</returns>
        public static CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            // Same pattern as ConvertTrackSetting: the intermediate counters stay local.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter destV23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter destV30 = null;

            return V30toV722.UserAuth.CTrack.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, ref destV23), ref destV30), ref dest);
        }

        /// <summary>
        /// Convert Size Counter v2.0 to v7.22
        /// </summary>
        /// <param name="source">source object ( v2.0 )</param>
        /// <param name="dest">destinate obejct ( v7.22 )</param>
        /// <returns>return destinate ( v7.22 )</returns>
        public static CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            // Same pattern as ConvertTrackSetting: the intermediate counters stay local.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter destV23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter destV30 = null;

            return V30toV722.UserAuth.CTrack.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, ref destV23), ref destV30), ref dest);
        }
    }
}
