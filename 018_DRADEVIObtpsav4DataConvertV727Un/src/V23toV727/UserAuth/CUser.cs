/*
 * Converts Ver23 user records and their settings into V727 by passing each object through the
 * Ver30 model. Each method calls the Ver30 library's V23toV30 converter, then feeds the result to
 * this library's V30toV727 converter. The CAppOption is given only to that second step. The
 * collection, user item and auth-user-setting methods take it, while the two counter methods have
 * no option at all.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DataObject = DRADEVIO.bt.psa.v4.DataObjectV727;
using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
using DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V23toV727.UserAuth
{
    /// <summary>
    /// ユーザを管理するクラスです。(ユニティ⇔ユニティ) 
    /// </summary>
    public class CUser
    {
        #region 静的なコンバートメソッド

        public static DataObject.Device.UserAuth.CUserInfoCollection 
            CreateCollection(DataObjectV23.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // The Ver23 list becomes a new Ver30 collection first, and the option is applied only
            // when the V727 collection is built from it.
            return DataConvertV727.UnityToUnity.V30toV727.UserAuth.CUser.CreateCollection(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), oAppOption);
        }

        public static int 
            MoveCollection(
            DataObjectV23.Device.UserAuth.CUserInfoCollection sourceList,
            ref DataObject.Device.UserAuth.CUserInfoCollection destList,
            int intStartIndex, CAppOption oAppOption
            )
        {
            // The whole source is converted into a new Ver30 collection, and the V727 step then
            // places it into destList from intStartIndex. The int returned is that step's result.
            return DataConvertV727.UnityToUnity.V30toV727.UserAuth.CUser.MoveCollection(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), ref destList, intStartIndex, oAppOption);
        }

        public static DataObject.Device.UserAuth.CUserInfo ConvertItem(DataObjectV23.Device.UserAuth.CUserInfo source, DataObject.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
        {
            // The cast selects the V23toV30 overload whose destination is a Ver30 CUserInfo. dest
            // is passed by value, so the V727 step can fill it but cannot swap the caller's
            // reference.
            return DataConvertV727.UnityToUnity.V30toV727.UserAuth.CUser.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, (DataObjectV30.Device.UserAuth.CUserInfo)null), dest, oAppOption);
        }

        public static DataObject.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObject.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
        {
            // The intermediate starts null and is handed by ref to the first step; the chain
            // relies on that step's return value.
            DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting t23toV30 = null;
            // The option is applied only in the Ver30-to-V727 step. dest is ref, so the caller may
            // receive a replaced object.
            return DataConvertV727.UnityToUnity.V30toV727.UserAuth.CUser.ConvertAuthUserSetting(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, ref t23toV30), ref dest, oAppOption);
        }

        public static DataObject.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source, ref DataObject.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            DataObjectV30.Device.UserAuth.Parameter.CTypeCounter t23toV30 = null;
            // The per-function counter goes through the same two-step chain, with no option.
            return DataConvertV727.UnityToUnity.V30toV727.UserAuth.CUser.ConvertTypeCounter(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, ref t23toV30), ref dest);
        }

        public static DataObject.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObjectV23.Device.UserAuth.Parameter.CSizeCounter source, ref DataObject.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            DataObjectV30.Device.UserAuth.Parameter.CSizeCounter t23toV30 = null;
            // The size counter uses the same chain; dest may be reassigned by the V727 step
            // through ref.
            return DataConvertV727.UnityToUnity.V30toV727.UserAuth.CUser.ConvertSizeCounter(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, ref t23toV30), ref dest);
        }

        #endregion
    }
}
