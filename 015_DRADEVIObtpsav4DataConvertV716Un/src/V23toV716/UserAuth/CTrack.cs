/*
 * Upgrades account-tracking data from Ver2.3 to Ver7.16: track info collections, single items,
 * track settings, and type and size counters. Every method is a two-step chain. The matching
 * V23toV30 converter produces a Ver3.0 object, which is passed at once to the V30toV716 converter
 * of the same name, and that converter's result is returned. No fields are mapped here, and the
 * caller's dest or destList is given only to the final stage.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V23toV716.UserAuth
{
    public class CTrack
    {
        static public DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            // The whole source list is converted into a V30 collection first, and the V716
            // collection is then built from that intermediate.
            return V30toV716.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList));
        }

        static public int MoveCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // The full source is converted to a V30 collection before anything is moved into
            // destList from intStartIndex on. The returned count comes straight from the V30toV716
            // MoveCollection.
            return V30toV716.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList), ref destList, intStartIndex);
        }

        static public DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CTrackInfo dest)
        {
            // The first stage receives null rather than any caller object. dest is not passed by
            // ref, so if the final stage replaces it, the caller sees the new item only through
            // the return value.
            return V30toV716.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source,null), dest);
        }

        static public DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting dest_tmp = null;
            // dest_tmp is a null local taken by ref for the intermediate result. The two counter
            // methods below follow the same pattern, so the caller's ref dest is handed only to
            // the V716 stage, which may assign it.
            return V30toV716.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref dest_tmp), ref dest);
        }

        static public DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter dest_tmp = null;
            return V30toV716.UserAuth.CTrack.ConvertTypeCounter( DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref dest_tmp), ref dest);
        }

        static public DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter dest_tmp = null;
            return V30toV716.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref dest_tmp), ref dest);
        }
    }
}
