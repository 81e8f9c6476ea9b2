/*
 * Upgrades user information from Ver2.3 to Ver7.16 through the Ver3.0 model: user collections,
 * single users, auth user settings, and type and size counters. Each method first calls the
 * V23toV30 converter of the same name, then passes that result to the V30toV716 converter. The app
 * option goes only to the second stage, and only for the collection, item and auth-user-setting
 * paths. The counter methods take no option.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V23toV716.UserAuth
{
    public class CUser
    {
        static public DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // oAppOption is not given to the V23-to-V30 step. It affects only how the V30
            // collection becomes a V716 one.
            return V30toV716.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), oAppOption);
        }

        static public int MoveCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The source is converted to V30 in full before any element is placed in destList at
            // or after intStartIndex. The count from the final MoveCollection is returned
            // unchanged.
            return V30toV716.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), ref destList, intStartIndex, oAppOption);
        }

        static public DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Null is passed as the intermediate dest. Because dest here is not a ref parameter,
            // use the return value rather than expecting the caller's variable to change.
            return V30toV716.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source,null), dest, oAppOption);
        }

        static public DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting dest_tmp = null;
            // The intermediate result goes into a null local passed by ref, so the caller's dest
            // is untouched by the first stage. Only the last stage, which also gets oAppOption,
            // may fill or reassign it.
            return V30toV716.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( source, ref dest_tmp), ref dest, oAppOption);
        }

        static public DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter dest_tmp = null;
            // Type and size counters use the same null-local, two-stage pattern, without an app
            // option.
            return V30toV716.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, ref dest_tmp), ref dest);
        }

        static public DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter dest_tmp = null;
            return V30toV716.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, ref dest_tmp), ref dest);
        }
    }
}
