// A thin forward: the V30 to V50 conversion stands whole in the Visual Basic part DataConvertV74
// (108), with the same DataObject types.
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV50.UserAuth
{
    /// <summary>
    /// Forwards to the DataConvertV74 class of the same name.
    /// </summary>
    public class CTrack
    {
        /// <summary>
        /// Returns the collection that the DataConvertV74 method builds for this source list.
        /// Nothing is added or changed here.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection(sourceList);
        }

        /// <summary>
        /// The ref destList and intStartIndex are passed on unchanged, and the int result of the
        /// DataConvertV74 method is returned as it is.
        /// </summary>
        public static int MoveCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.UserAuth.CTrack.MoveCollection(sourceList, ref destList, intStartIndex);
        }

        /// <summary>
        /// Unlike the other methods here, dest is passed by value. If the DataConvertV74 method
        /// replaces it, only the returned object carries the replacement, and the caller's variable
        /// keeps its old reference.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo source, DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo dest)
        {
            return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertItem(source, dest);
        }

        /// <summary>
        /// dest is passed by reference, so the DataConvertV74 method can hand a new or filled
        /// object back through the caller's variable.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTrackSetting(source, ref dest);
        }

        /// <summary>
        /// These counter conversions use the same V30 and V50 parameter types as CUser, but they
        /// forward to CTrack in DataConvertV74, not to CUser.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTypeCounter(source, ref dest);
        }

        /// <summary>
        /// Uses the same by-reference forwarding as ConvertTypeCounter, for the size counter type.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertSizeCounter(source, ref dest);
        }
    }
}
