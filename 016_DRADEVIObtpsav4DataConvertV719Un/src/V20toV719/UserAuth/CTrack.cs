/*
 * Converts Ver2.0 usage-tracking data to Ver7.19: track entries, their collections, track
 * settings, and the type and size counters. Each method nests calls to the V2.0→V2.3, V2.3→V3.0
 * and V3.0→V7.19 converters, so the innermost step runs first. Only the final step sees the
 * caller's destination.
 */
using DRADEVIO.bt.psa.v2.DataObject;

using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV719.UserAuth;

using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;
using V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V20toV719.UserAuth
{
    /// <summary>
    /// unity to unity convert CTrack
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// Each step builds a new collection from the previous one. No destination is involved at
        /// any point.
        /// </summary>
        public static CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            return V30toV719.UserAuth.CTrack.CreateCollection(V23toV30.UserAuth.CTrack.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)));
        }

        /// <summary>
        /// Only the first two steps build new collections. The last step moves the V3.0 collection
        /// into destList starting at intStartIndex, and its int result is passed back.
        /// </summary>
        public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection sourceList, ref CTrackInfoCollection destList, int intStartIndex)
        {
            return V30toV719.UserAuth.CTrack.MoveCollection(V23toV30.UserAuth.CTrack.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), ref destList, intStartIndex);
        }

        /// <summary>
        /// dest is taken by value, not by ref, so the caller cannot see a replacement object
        /// through its own variable. Use the return value.
        /// </summary>
        public static CTrackInfo ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo source, CTrackInfo dest)
        {
            // Both intermediate steps get null as their destination, so the caller's dest reaches
            // only V3.0→V7.19.
            return V30toV719.UserAuth.CTrack.ConvertItem(V23toV30.UserAuth.CTrack.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, null), null), dest);
        }

        /// <summary>
        /// The null v23Setting and v30Setting locals are the ref destinations of the intermediate
        /// steps. The caller's ref dest is handed to the last step.
        /// </summary>
        public static CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting source, ref CTrackSetting dest)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting v23Setting = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting v30Setting = null;
            return V30toV719.UserAuth.CTrack.ConvertTrackSetting(V23toV30.UserAuth.CTrack.ConvertTrackSetting(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, ref v23Setting), ref v30Setting), ref dest);
        }

        /// <summary>
        /// The type counter goes through the same three steps with its own pair of null
        /// intermediate locals.
        /// </summary>
        public static CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter v23Counter = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter v30Counter = null;
            return V30toV719.UserAuth.CTrack.ConvertTypeCounter(V23toV30.UserAuth.CTrack.ConvertTypeCounter(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, ref v23Counter), ref v30Counter), ref dest);
        }

        /// <summary>
        /// The size counter mirrors the type counter conversion, with separate null intermediate
        /// locals for V2.3 and V3.0.
        /// </summary>
        public static CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter v23Counter = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter v30Counter = null;
            return V30toV719.UserAuth.CTrack.ConvertSizeCounter(V23toV30.UserAuth.CTrack.ConvertSizeCounter(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, ref v23Counter), ref v30Counter), ref dest);
        }
    }
}
