/*
 * Upgrades user data from the v2.0 object model to v5.0 through the v2.0-to-v2.3, v2.3-to-v3.0 and
 * v3.0-to-v5.0 user converters, nesting the calls so each stage's return feeds the next. On the
 * collection, item and auth-setting paths, the app option goes only to the final stage.
 * ConvertItem and ConvertAuthUserSetting then overwrite six v5.0 function-limit booleans with the
 * single v2.0 IsEnableOther flag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V20toV50.UserAuth
{
    public class CUser
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The final stage's collection is returned as is, without the IsEnableOther copy that
            // ConvertItem applies to single users.
            return DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption);
        }
        public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // As with tracks, the first two stages build a v3.0 collection with CreateCollection.
            // Only the final MoveCollection receives destList by ref and intStartIndex, and its
            // int result is returned unchanged.
            return DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV50.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), ref destList, intStartIndex, oAppOption);
        }
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // dest and oAppOption go only to the last stage; the inner stages get null as their
            // destination.
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo result = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV50.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, null), null), dest, oAppOption);

            // IsEnableOther is read from the v2.0 source, not the converted result, so all six
            // flags equal it whatever the chain set. For example, a source with IsEnableOther
            // false yields false for address manual input, scan to USB, mobile print, web browser,
            // USB read and auth device.
            result.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            result.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            result.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            result.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            result.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            result.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            return result;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting v = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting v2 = null;
            // This is the same chain as ConvertItem but for the setting alone. dest is passed by
            // ref to the final stage, so the caller's variable reflects what that stage assigned.
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting authUserSetting = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV50.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, ref v), ref v2), ref dest, oAppOption);
            // Repeats ConvertItem's IsEnableOther mapping, so callers that convert only the auth
            // setting get the same six flags.
            authUserSetting.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther;
            authUserSetting.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther;
            authUserSetting.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther;
            authUserSetting.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther;
            authUserSetting.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther;
            authUserSetting.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther;
            return authUserSetting;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Counters take no app option and get no post-processing. They use the same
            // three-stage chain as the track counters, but through the user converter classes.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter v = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter v2 = null;
            return DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV50.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, ref v), ref v2), ref dest);
        }
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter v = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter v2 = null;
            return DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV50.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, ref v), ref v2), ref dest);
        }
    }
}
