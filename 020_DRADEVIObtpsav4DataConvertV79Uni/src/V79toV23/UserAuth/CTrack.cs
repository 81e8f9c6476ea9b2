/*
 * Converts track records and their track-setting, type-counter and size-counter parts from V79 to
 * V23 through V30 intermediates. Every method calls the matching V79toV30 method first and passes
 * its result to the V30toV23 method of the same name, returning what that second call returns.
 * Where the first step takes a target, it is given null; the caller's dest is used only in the
 * second step.
 */
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
using v2 = DRADEVIO.bt.psa.v2;
using v4 = DRADEVIO.bt.psa.v4;
using V30DataObject = DRADEVIO.bt.psa.v3.DataObjectV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV23.UserAuth
{
    /// <summary>
    /// 無商標 変換 V79(CTrack)->V23(CTrack)
    /// </summary>
    public class CTrack
    {
        public static v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection CreateCollection(v4.DataObjectV79.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(
                V79toV30.UserAuth.CTrack.CreateCollection(sourceList));
        }

        public static int MoveCollection(v4.DataObjectV79.Device.UserAuth.CTrackInfoCollection sourceList, ref v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            // The full source list is converted to V30 before the move. destList and intStartIndex
            // are used only by the V30toV23 move, whose int result is returned unchanged.
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(
                V79toV30.UserAuth.CTrack.CreateCollection(sourceList), ref destList, intStartIndex);
        }

        public static v2.DataObjectV23.Device.UserAuth.CTrackInfo ConvertItem(v4.DataObjectV79.Device.UserAuth.CTrackInfo source,v2.DataObjectV23.Device.UserAuth.CTrackInfo dest)
        {
            // Unlike the other item methods, dest is passed by value and the first step gets a
            // literal null. Any new dest assigned inside the second step therefore does not reach
            // the caller.
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(
                V79toV30.UserAuth.CTrack.ConvertItem(source, null), dest);
        }

        public static v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(v4.DataObjectV79.Device.UserAuth.Parameter.CTrackSetting source, ref v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // Null V30 placeholder for the first step; the caller's dest is passed by ref to the
            // second step, and the counter methods below follow the same pattern.
            V30DataObject.Device.UserAuth.Parameter.CTrackSetting deleteUni = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(
                V79toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref deleteUni), ref dest);
        }

        public static v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter source, ref v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            V30DataObject.Device.UserAuth.Parameter.CTypeCounter deleteUni = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(
                V79toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref deleteUni), ref dest);
        }

        public static v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter source, ref v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            V30DataObject.Device.UserAuth.Parameter.CSizeCounter deleteUni = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(
                V79toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref deleteUni), ref dest);
        }
    }
}
