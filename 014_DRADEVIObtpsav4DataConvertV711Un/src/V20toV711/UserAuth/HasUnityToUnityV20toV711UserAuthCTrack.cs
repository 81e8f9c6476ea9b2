/*
 * Upgrades v2 user-authentication data to the V711 model: track records with their settings and
 * counters, and user records with their authentication settings and counters. Most methods pipe
 * the source through the V20toV23, V23toV30 and V30toV711 converters of the same name and return
 * the last result, with intermediate targets left null. CUser adds one step of its own. It copies
 * the single v2 IsEnableOther limit into six V711 flags and passes the application options only to
 * the final stage.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V20toV711.UserAuth
{
    public class CTrack
    {
        public static v4.DataObjectV711.Device.UserAuth.CTrackInfoCollection CreateCollection(v2.DataObject.Device.UserAuth.CTrackInfoCollection sourceList)
        {
            return v4.DataConvertV711.UnityToUnity.V30toV711.UserAuth.CTrack.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)));
        }

        /// <summary>
        /// The two CreateCollection stages build a complete V30 collection first. Only the last
        /// stage moves it into destList starting at intStartIndex, and its int result is returned
        /// unchanged.
        /// </summary>
        public static int MoveCollection(v2.DataObject.Device.UserAuth.CTrackInfoCollection sourceList, ref v4.DataObjectV711.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
        {
            return v4.DataConvertV711.UnityToUnity.V30toV711.UserAuth.CTrack.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), ref destList, intStartIndex);
        }

        public static v4.DataObjectV711.Device.UserAuth.CTrackInfo ConvertItem(v2.DataObject.Device.UserAuth.CTrackInfo source, v4.DataObjectV711.Device.UserAuth.CTrackInfo dest)
        {
            // Here dest is passed by value, and the intermediate stages get a plain null. If the
            // final stage substitutes a new object for dest, the caller sees it only through the
            // return value.
            return v4.DataConvertV711.UnityToUnity.V30toV711.UserAuth.CTrack.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, null), null), dest);
        }

        public static v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(v2.DataObject.Device.UserAuth.Parameter.CTrackSetting source, ref v4.DataObjectV711.Device.UserAuth.Parameter.CTrackSetting dest)
        {
            // Local null holders serve the V23 and V30 stages. Only their returned objects are
            // passed on, and the caller's dest goes to the V711 stage alone.
            v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting _v2Object = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting _v3Object = null;
            return v4.DataConvertV711.UnityToUnity.V30toV711.UserAuth.CTrack.ConvertTrackSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, ref _v2Object), ref _v3Object), ref dest);
        }
        /// <summary>
        /// Type counters use the same chain. CUser has its own counterpart below that routes
        /// through the CUser converters instead.
        /// </summary>
        public static v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(v2.DataObject.Device.UserAuth.Parameter.CTypeCounter source, ref v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _v2Object = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _v3Object = null;
            return v4.DataConvertV711.UnityToUnity.V30toV711.UserAuth.CTrack.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, ref _v2Object), ref _v3Object), ref dest);
        }
        public static v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(v2.DataObject.Device.UserAuth.Parameter.CSizeCounter source, ref v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _v2Object = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter _v3Object = null;
            return v4.DataConvertV711.UnityToUnity.V30toV711.UserAuth.CTrack.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, ref _v2Object), ref _v3Object), ref dest);
        }
    }

    /// <summary>
    /// Unlike CTrack, methods here that take the application options forward them only to the
    /// V30toV711 stage. ConvertItem and ConvertAuthUserSetting also patch function-limit flags
    /// after the chain.
    /// </summary>
    public class CUser
    {
        public static v4.DataObjectV711.Device.UserAuth.CUserInfoCollection CreateCollection(v2.DataObject.Device.UserAuth.CUserInfoCollection sourceList, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The final stage receives only V30 data, so the IsEnableOther copy done in
            // ConvertItem below is not applied by this call. The flags keep whatever that stage
            // sets.
            return v4.DataConvertV711.UnityToUnity.V30toV711.UserAuth.CUser.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption);

        }
        public static int MoveCollection(v2.DataObject.Device.UserAuth.CUserInfoCollection sourceList, ref v4.DataObjectV711.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // As in CTrack, the source becomes a full V30 collection before the final stage moves
            // it into destList from intStartIndex. This path also skips the flag copy done in
            // ConvertItem.
            return v4.DataConvertV711.UnityToUnity.V30toV711.UserAuth.CUser.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), ref destList, intStartIndex, oAppOption);
        }
        public static v4.DataObjectV711.Device.UserAuth.CUserInfo ConvertItem(v2.DataObject.Device.UserAuth.CUserInfo source, v4.DataObjectV711.Device.UserAuth.CUserInfo dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Intermediate stages get null targets, and dest and the options go only to the V711
            // stage. Its result must be non-null with AuthUserSetting.FunctionLimit set, because
            // the lines below dereference both.
            var dest2 = v4.DataConvertV711.UnityToUnity.V30toV711.UserAuth.CUser.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, null), null), dest, oAppOption);
            // v2 has one IsEnableOther switch where V711 has six separate limits, so all six take
            // its value. This overwrites whatever the chain assigned, so it must stay after the
            // chain call. For example, IsEnableOther false gives false for address manual input,
            // scan to USB, mobile print, web browser, USB read and auth device alike.
            dest2.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput     = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            dest2.AuthUserSetting.FunctionLimit.IsEnableScanToUsb              = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            dest2.AuthUserSetting.FunctionLimit.IsEnableMobilePrint            = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            dest2.AuthUserSetting.FunctionLimit.IsEnableWebBrowser             = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            dest2.AuthUserSetting.FunctionLimit.IsEnableUsbRead                = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            dest2.AuthUserSetting.FunctionLimit.IsEnableAuthDevice             = source.AuthUserSetting.FunctionLimit.IsEnableOther;

            return dest2;
        }
        public static v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting source, ref v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting _v2Object = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting _v3Object = null;
            // The same chain runs at the settings level, with dest passed by ref to the last
            // stage.
            var dest2 = v4.DataConvertV711.UnityToUnity.V30toV711.UserAuth.CUser.ConvertAuthUserSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, ref _v2Object), ref _v3Object), 
                                                                                       ref dest, oAppOption);
            // Repeats the six-flag copy from ConvertItem, so a settings object converted on its
            // own gets the same limits as one converted inside a user. With IsEnableOther true,
            // all six become true.
            dest2.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther;
            dest2.FunctionLimit.IsEnableScanToUsb          = source.FunctionLimit.IsEnableOther;
            dest2.FunctionLimit.IsEnableMobilePrint        = source.FunctionLimit.IsEnableOther;
            dest2.FunctionLimit.IsEnableWebBrowser         = source.FunctionLimit.IsEnableOther;
            dest2.FunctionLimit.IsEnableUsbRead            = source.FunctionLimit.IsEnableOther;
            dest2.FunctionLimit.IsEnableAuthDevice         = source.FunctionLimit.IsEnableOther;
            return dest2;
        }
        public static v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(v2.DataObject.Device.UserAuth.Parameter.CTypeCounter source, ref v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Routes through the CUser converters rather than CTrack's, although the signature
            // matches CTrack.ConvertTypeCounter.
            v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _v2Object = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _v3Object = null;
            return v4.DataConvertV711.UnityToUnity.V30toV711.UserAuth.CUser.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, ref _v2Object), ref _v3Object), ref dest);
        }
        public static v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(v2.DataObject.Device.UserAuth.Parameter.CSizeCounter source, ref v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Size counters also go through the CUser chain.
            v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _v2Object = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter _v3Object = null;
            return v4.DataConvertV711.UnityToUnity.V30toV711.UserAuth.CUser.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, ref _v2Object), ref _v3Object), ref dest);
        }
    }
}
