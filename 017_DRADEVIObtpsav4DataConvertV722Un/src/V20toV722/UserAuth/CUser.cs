using System;

using DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V20toV722.UserAuth
{
    /// <summary>
    /// User convert class
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// Convert UserInfoCollection v2.0 to v7.22
        /// </summary>
        /// <param name="sourceList">source object ( UserInfoCollection v2.0 )</param>
        /// <returns>Return UserInfoCollection v7.22</returns>
        public static CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // oAppOption goes only to the final v3.0 to v7.22 step. The earlier steps do not take
            // it.
            return V30toV722.UserAuth.CUser.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption);
        }
        
        /// <summary>
        /// Copy User v2.0 to User v7.22 ( Change index )
        /// </summary>
        /// <param name="sourceList">source object ( User v2.0 )</param>
        /// <param name="destList">destination objet ( User v7.22 )</param>
        /// <param name="intStartIndex">Start index for User v7.22</param>
        /// <returns>Return next index for User v7.22</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // As in CreateCollection, the v2.0 list passes through v2.3 and v3.0 as fresh
            // collections. Only the last step gets destList, intStartIndex and oAppOption, and it
            // returns the next index.
            return V30toV722.UserAuth.CUser.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), 
                                                            ref destList, intStartIndex, oAppOption);
        }

        /// <summary>
        /// Convert User v2.0 to v7.22
        /// </summary>
        /// <param name="source">source object ( User v2.0 )</param>
        /// <param name="dest">destinate object ( User v7.22 )</param>
        /// <param name="oAppOption">App Option</param>
        /// <returns>Return destinate ( User v7.22 )</returns>
        public static CUserInfo ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo source, CUserInfo dest, CAppOption oAppOption)
        {
            // The intermediate steps get null as their destination. The caller's dest and
            // oAppOption go only to the last step. The flag assignments below must stay after this
            // call, because they overwrite what the chain set for those flags.
            var converter = V30toV722.UserAuth.CUser.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, null), null),
                                                                 dest, oAppOption);

            //Function Limitation
            converter.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            // Each of these newer flags takes the one v2.0 IsEnableOther value. After conversion
            // they are all on or all off together.
            converter.AuthUserSetting.FunctionLimit.IsEnableScanToUsb          = source.AuthUserSetting.FunctionLimit.IsEnableOther;

            // These take the same IsEnableOther value. source.AuthUserSetting.FunctionLimit must
            // be non-null, or these reads throw.
            converter.AuthUserSetting.FunctionLimit.IsEnableMobilePrint        = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            converter.AuthUserSetting.FunctionLimit.IsEnableWebBrowser         = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            converter.AuthUserSetting.FunctionLimit.IsEnableUsbRead            = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            converter.AuthUserSetting.FunctionLimit.IsEnableAuthDevice         = source.AuthUserSetting.FunctionLimit.IsEnableOther;

            return converter;
        }

        /// <summary>
        /// Convert User Auth Seeting v2.0 to v7.22
        /// </summary>
        /// <param name="source">source object ( v2.0 )</param>
        /// <param name="dest">destinate obejct ( v7.22 )</param>
        /// <param name="oAppOption">App Option</param>
        /// <returns>return destinate ( v7.22 )</returns>
        public static CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting source, ref CAuthUserSetting dest, CAppOption oAppOption)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting destV23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting destV30 = null;

            // Same chain as ConvertItem, with the intermediate settings kept in the locals above.
            // The flag overrides below must run after it.
            var converter = V30toV722.UserAuth.CUser.ConvertAuthUserSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, ref destV23), ref destV30),
                                                                            ref dest, oAppOption);

            //Function Limitation
            converter.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther;
            // Like the line above, this copies IsEnableOther. source.FunctionLimit must be
            // non-null.
            converter.FunctionLimit.IsEnableScanToUsb          = source.FunctionLimit.IsEnableOther;

            // The remaining newer flags also follow IsEnableOther, overwriting whatever the v7.22
            // step set.
            converter.FunctionLimit.IsEnableMobilePrint        = source.FunctionLimit.IsEnableOther;
            converter.FunctionLimit.IsEnableWebBrowser         = source.FunctionLimit.IsEnableOther;
            converter.FunctionLimit.IsEnableUsbRead            = source.FunctionLimit.IsEnableOther;
            converter.FunctionLimit.IsEnableAuthDevice         = source.FunctionLimit.IsEnableOther;

            return converter;
        }

        /// <summary>
        /// Convert Type Counter v2.0 to v7.22
        /// </summary>
        /// <param name="source">source object ( v2.0 )</param>
        /// <param name="dest">destinate obejct ( v7.22 )</param>
        /// <returns>return destinate ( v7.22 )</returns>
        public static CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter destV23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter destV30 = null;

            // Runs through v2.3 and v3.0 in order, and only dest goes back to the caller.
            return V30toV722.UserAuth.CUser.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, ref destV23), ref destV30), ref dest);
        }

        /// <summary>
        /// Convert Size Counter v2.0 to v7.22
        /// </summary>
        /// <param name="source">source object ( v2.0 )</param>
        /// <param name="dest">destinate obejct ( v7.22 )</param>
        /// <returns>return destinate ( v7.22 )</returns>
        public static CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter destV23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter destV30 = null;

            // Same three-step order as ConvertTypeCounter.
            return V30toV722.UserAuth.CUser.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, ref destV23), ref destV30), ref dest);
        }
    }
}
