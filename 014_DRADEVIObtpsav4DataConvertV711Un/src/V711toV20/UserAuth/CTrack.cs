/*
 * Converts track information, track settings and counters from V711 to V20 by chaining the
 * V711-to-V30, V30-to-V23 and V23-to-V20 converters of the same name. Collections are converted
 * whole at each step, and MoveCollection converts to V23 before handing over to the V23-to-V20
 * mover. ConvertItem takes dest by value and passes null to its middle steps, while the setting
 * and counter methods take dest by ref, with null intermediates passed by ref.
 */
using V30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23;
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV20.UserAuth
{
    public class CTrack
    {
        public static v2.DataObject.Device.UserAuth.CTrackInfoCollection CreateCollection(
          v4.DataObjectV711.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // Returns a new V20 collection; the V30 and V23 collections built along the way are
            // not kept.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(V30toV23.UserAuth.CTrack.CreateCollection(V711toV30.UserAuth.CTrack.CreateCollection(sourceList)));
        }

        public static int MoveCollection(
          v4.DataObjectV711.Device.UserAuth.CTrackInfoCollection sourceList, ref v2.DataObject.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // Converts the whole source list to V23 first, then the V23-to-V20 mover writes into
            // the caller's destList from intStartIndex; its return value is passed through
            // unchanged.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(V30toV23.UserAuth.CTrack.CreateCollection(V711toV30.UserAuth.CTrack.CreateCollection(sourceList)), ref destList, intStartIndex);
        }

        public static v2.DataObject.Device.UserAuth.CTrackInfo ConvertItem(v4.DataObjectV711.Device.UserAuth.CTrackInfo source, v2.DataObject.Device.UserAuth.CTrackInfo dest)
        {
            // The two middle steps get a literal null as destination. Since dest is not passed by
            // ref, the caller should use the returned object from the final step, not its own dest
            // reference.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(V30toV23.UserAuth.CTrack.ConvertItem(V711toV30.UserAuth.CTrack.ConvertItem(source, null), null), dest);
        }

        public static v2.DataObject.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting source, ref v2.DataObject.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // Both intermediates start null and go by ref to the first two steps; the two counter
            // methods below follow the same pattern.
            v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting V23TrackSetting = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting V30TrackSetting = null;
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(V30toV23.UserAuth.CTrack.ConvertTrackSetting(V711toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref V30TrackSetting), ref V23TrackSetting), ref dest);
        }

        public static v2.DataObject.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter source, ref v2.DataObject.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter V23TypeCounter = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter V30TypeCounter = null;
            // Uses the CTrack counter converters at each step; CUser has its own pair for the same
            // V711 counter types.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(V30toV23.UserAuth.CTrack.ConvertTypeCounter(V711toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref V30TypeCounter), ref V23TypeCounter), ref dest);
        }

        public static v2.DataObject.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter source, ref v2.DataObject.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter V23SizeCounter = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter V30SizeCounter = null;
            // Same chain for size counters, with the final step writing into the caller's dest.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(V30toV23.UserAuth.CTrack.ConvertSizeCounter(V711toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref V30SizeCounter), ref V23SizeCounter), ref dest);
        }
    }
}
