/*
 * Upgrades track data from the v2.0 object model to v5.0: collections, single items, track
 * settings, and type and size counters. Each value passes in turn through the v2.0-to-v2.3,
 * v2.3-to-v3.0 and v3.0-to-v5.0 converters of the same class name. The return of each stage is the
 * input of the next, and only the last stage receives the caller's destination object or list.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V20toV50.UserAuth
{
    public class CTrack
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // No destination list is involved. The result is whatever the v3.0-to-v5.0
            // CreateCollection returns for the v3.0 collection built by the earlier stages.
            return DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)));
        }
        public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // The first two stages still use CreateCollection to build v3.0 data. Only the last
            // stage switches to MoveCollection, receiving destList by ref along with
            // intStartIndex. Its int result is returned unchanged, and the caller's start index
            // passes straight through without adjustment.
            return DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV50.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), ref destList, intStartIndex);
        }
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo dest)
        {
            // dest is taken by value and the two inner stages get null as their destination, so
            // only the final stage is handed the caller's object.
            return DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, null), null), dest);
        }
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // v and v2 exist only as ref targets for the inner stages and are dropped after the
            // call. The same pattern repeats in ConvertTypeCounter and ConvertSizeCounter.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting v = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting v2 = null;
            return DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, ref v), ref v2), ref dest);
        }
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter v = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter v2 = null;
            return DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, ref v), ref v2), ref dest);
        }
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter v = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter v2 = null;
            return DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, ref v), ref v2), ref dest);
        }
    }
}
