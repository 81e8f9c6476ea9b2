/*
 * Converts Ver2.0 authenticated users, their collections, their authentication settings and their
 * counters to Ver7.19. Input goes through the V2.0→V2.3, V2.3→V3.0 and V3.0→V7.19 converters, and
 * oAppOption reaches only the last one. After the chain, ConvertItem and ConvertAuthUserSetting
 * overwrite six Ver7.19 function-limit flags from the single Ver2.0 IsEnableOther flag. These
 * assignments must stay after the chain, or the chain's output would replace them.
 */
using DRADEVIO.bt.psa.v2.DataObject;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV719.UserAuth;

using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;
using V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V20toV719.UserAuth
{
    /// <summary>
    /// unity to unity convert CUser
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// The first two steps need no options. oAppOption is passed only to the V3.0→V7.19 step
        /// that builds the final collection.
        /// </summary>
        public static CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            return V30toV719.UserAuth.CUser.CreateCollection(V23toV30.UserAuth.CUser.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption);
        }

        /// <summary>
        /// The source list is turned into a new V3.0 collection. V3.0→V7.19 then moves it into
        /// destList from intStartIndex using oAppOption, and its int result is returned.
        /// </summary>
        public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            return V30toV719.UserAuth.CUser.MoveCollection(V23toV30.UserAuth.CUser.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), ref destList, intStartIndex, oAppOption);
        }

        /// <summary>
        /// dest is taken by value, so a replacement object created by the chain is reachable only
        /// through the returned user.
        /// </summary>
        public static CUserInfo ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo source, CUserInfo dest, CAppOption oAppOption)
        {
            // The intermediate steps get null destinations, so only the last step can use the
            // caller's dest.
            CUserInfo user = V30toV719.UserAuth.CUser.ConvertItem(V23toV30.UserAuth.CUser.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, null), null), dest, oAppOption);

            // Six Ver7.19 flags all take their value from the one Ver2.0 IsEnableOther flag,
            // overriding whatever the chain set. For example, IsEnableOther = false leaves all six
            // false.
            user.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            user.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            user.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            user.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            user.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            user.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther;

            return user;
        }

        /// <summary>
        /// The chain result is read back from the final step, which also receives the caller's ref
        /// dest and oAppOption.
        /// </summary>
        public static CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting source, ref CAuthUserSetting dest, CAppOption oAppOption)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting v23Setting = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting v30Setting = null;
            CAuthUserSetting authUserSetting = V30toV719.UserAuth.CUser.ConvertAuthUserSetting(V23toV30.UserAuth.CUser.ConvertAuthUserSetting(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, ref v23Setting), ref v30Setting), ref dest, oAppOption);

            // Applies the same six-flag override as ConvertItem, here on the setting alone. It
            // reads IsEnableOther from source.FunctionLimit rather than through a user object.
            authUserSetting.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther;
            authUserSetting.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther;
            authUserSetting.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther;
            authUserSetting.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther;
            authUserSetting.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther;
            authUserSetting.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther;
            return authUserSetting;
        }

        /// <summary>
        /// Counters need no options. They go through the three steps with null intermediate locals
        /// as ref destinations.
        /// </summary>
        public static CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter v23Counter = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter v30Counter = null;
            return V30toV719.UserAuth.CUser.ConvertTypeCounter(V23toV30.UserAuth.CUser.ConvertTypeCounter(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, ref v23Counter), ref v30Counter), ref dest);
        }

        /// <summary>
        /// The size counter follows the type counter pattern, with its own null V2.3 and V3.0
        /// locals.
        /// </summary>
        public static CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter v23Counter = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter v30Counter = null;
            return V30toV719.UserAuth.CUser.ConvertSizeCounter(V23toV30.UserAuth.CUser.ConvertSizeCounter(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, ref v23Counter), ref v30Counter), ref dest);
        }
    }
}
