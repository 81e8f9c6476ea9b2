// A thin forward: the V30 to V50 conversion stands whole in the Visual Basic part DataConvertV74
// (108), with the same DataObject types.
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV50.UserAuth
{
    /// <summary>
    /// Forwards to the DataConvertV74 class of the same name.
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// oAppOption travels with the source list to the DataConvertV74 method. This class never
        /// reads it.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection(sourceList, oAppOption);
        }

        /// <summary>
        /// Takes the same arguments as CTrack.MoveCollection plus oAppOption and forwards them all.
        /// destList stays by reference, and the count returned is the one from the DataConvertV74
        /// method.
        /// </summary>
        public static int MoveCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.UserAuth.CUser.MoveCollection(sourceList, ref destList, intStartIndex, oAppOption);
        }

        /// <summary>
        /// dest is passed by value here, so only the return value shows an object the
        /// DataConvertV74 method may create in its place.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.UserAuth.CUser.ConvertItem(source, dest, oAppOption);
        }

        /// <summary>
        /// dest is forwarded by reference along with oAppOption, so any object the DataConvertV74
        /// method puts in dest reaches the caller.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.UserAuth.CUser.ConvertAuthUserSetting(source, ref dest, oAppOption);
        }

        /// <summary>
        /// The counter conversions take no oAppOption. They forward to CUser in DataConvertV74,
        /// while CTrack's methods with the same signature forward to CTrack there.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.UserAuth.CUser.ConvertTypeCounter(source, ref dest);
        }

        /// <summary>
        /// Uses the same by-reference forwarding as ConvertTypeCounter, for the size counter type.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.UserAuth.CUser.ConvertSizeCounter(source, ref dest);
        }
    }
}
