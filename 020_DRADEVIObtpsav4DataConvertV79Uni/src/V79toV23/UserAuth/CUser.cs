/*
 * Converts user records, per-user authentication settings and the user's type and size counters
 * from V79 to V23 by way of V30 objects. Each method runs the matching V79toV30 conversion and
 * passes its result to the V30toV23 method of the same name, returning that second result. The
 * application option is read only in the first step, on the collection, item and
 * authentication-setting paths; the counter methods take none.
 */
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
using v2 = DRADEVIO.bt.psa.v2;
using v4 = DRADEVIO.bt.psa.v4;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using V30DataObject = DRADEVIO.bt.psa.v3.DataObjectV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV23.UserAuth
{
    /// <summary>
    /// 無商標 変換 V79(CUser)->V23(CUser)
    /// </summary>
    public class CUser
    {
        public static v2.DataObjectV23.Device.UserAuth.CUserInfoCollection CreateCollection(v4.DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList,
            CAppOption oAppOption)
        {
            // oAppOption goes only to the V79toV30 conversion; the V30toV23 collection step
            // receives the converted list alone.
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(
                V79toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption));
        }

        public static int MoveCollection(v4.DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, ref v2.DataObjectV23.Device.UserAuth.CUserInfoCollection destList, 
            int intStartIndex, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The whole list is converted to V30 before the move starts at intStartIndex in
            // destList, and the move's int result is returned as is.
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(
                V79toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption), ref destList, intStartIndex);
        }

        public static v2.DataObjectV23.Device.UserAuth.CUserInfo ConvertItem(v4.DataObjectV79.Device.UserAuth.CUserInfo source,
            v2.DataObjectV23.Device.UserAuth.CUserInfo dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // dest is passed by value, so the caller keeps its own reference; the first step gets
            // null instead of a target.
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(
                V79toV30.UserAuth.CUser.ConvertItem(source, null, oAppOption), dest);
        }

        public static v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting source, ref v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting dest,
            v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Null V30 placeholder for the first step's ref target. oAppOption also stays in that
            // step, and dest is passed by ref to the second.
            V30DataObject.Device.UserAuth.Parameter.CAuthUserSetting deleteUni = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(
                V79toV30.UserAuth.CUser.ConvertAuthUserSetting(source, ref deleteUni, oAppOption), ref dest);
        }

        public static v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter source, ref v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            V30DataObject.Device.UserAuth.Parameter.CTypeCounter deleteUni = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(
                V79toV30.UserAuth.CUser.ConvertTypeCounter(source, ref deleteUni), ref dest);
        }

        public static v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter source, ref v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Same chaining as for type counters, with no application option involved.
            V30DataObject.Device.UserAuth.Parameter.CSizeCounter deleteUni = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(
                V79toV30.UserAuth.CUser.ConvertSizeCounter(source, ref deleteUni), ref dest);
        }
    }
}
