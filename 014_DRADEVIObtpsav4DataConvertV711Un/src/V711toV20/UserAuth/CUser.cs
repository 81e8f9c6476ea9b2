/*
 * Converts user information, user authentication settings and counters from V711 to V20 through
 * V30 and V23, in the same chained form as the track converters. Where oAppOption is taken, it
 * goes only to the V711-to-V30 step, and the V30-to-V23 and V23-to-V20 steps never see it.
 * Collections are converted whole at each step before the next one runs.
 */
using V30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23;
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV20.UserAuth
{
   public class CUser
    {
        public static v2.DataObject.Device.UserAuth.CUserInfoCollection CreateCollection(
          v4.DataObjectV711.Device.UserAuth.CUserInfoCollection sourceList, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Returns a new V20 collection; the intermediate V30 and V23 collections are dropped
            // after the call.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(V30toV23.UserAuth.CUser.CreateCollection(V711toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)));
        }

        public static int MoveCollection(
          v4.DataObjectV711.Device.UserAuth.CUserInfoCollection sourceList, ref v2.DataObject.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The full source is converted to V23 before the move. destList is filled from
            // intStartIndex, and the returned int comes from the V23-to-V20 mover.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(V30toV23.UserAuth.CUser.CreateCollection(V711toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), ref destList, intStartIndex);
        }

        public static v2.DataObject.Device.UserAuth.CUserInfo ConvertItem(
          v4.DataObjectV711.Device.UserAuth.CUserInfo source, v2.DataObject.Device.UserAuth.CUserInfo dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Middle steps get a literal null destination, and dest is by value, so the caller
            // must take the returned object to see the result.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(V30toV23.UserAuth.CUser.ConvertItem(V711toV30.UserAuth.CUser.ConvertItem(source, null, oAppOption), null), dest);
        }

        public static v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(
          v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting source, ref v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Null intermediates go by ref to the first two steps, and the caller's dest is passed
            // by ref only to the last step.
            v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting V23UserSetting = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting V30UserSetting = null;
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V711toV30.UserAuth.CUser.ConvertAuthUserSetting(source, ref V30UserSetting, oAppOption), ref V23UserSetting), ref dest);
        }

        public static v2.DataObject.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(
          v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter source, ref v2.DataObject.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter V23TypeCounter = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter V30TypeCounter = null;
            // These counter methods use the CUser converters at each step, separate from the
            // CTrack ones that take the same V711 counter types.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(V30toV23.UserAuth.CUser.ConvertTypeCounter(V711toV30.UserAuth.CUser.ConvertTypeCounter(source, ref V30TypeCounter), ref V23TypeCounter), ref dest);
        }

        public static v2.DataObject.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(
          v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter source, ref v2.DataObject.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter V23SizeCounter = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter V30SizeCounter = null;
            // Same chain for size counters; unlike the methods above, no oAppOption is needed.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(V30toV23.UserAuth.CUser.ConvertSizeCounter(V711toV30.UserAuth.CUser.ConvertSizeCounter(source, ref V30SizeCounter), ref V23SizeCounter), ref dest);
        }
    }
}
