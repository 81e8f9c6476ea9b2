/*
 * Converts user information from V77 to V20: the user collection, a single user, authentication
 * user settings and the type and size counters. Each method nests the V77→V30, V30→V23 and V23→V20
 * CUser converters. The innermost call runs first, and each result is the next stage's source.
 * Where a method takes the application option, it goes only to the V77→V30 stage. Only the last
 * stage sees the caller's destination or start index.
 */
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter;
using v2_DataObject = DRADEVIO.bt.psa.v2.DataObject;
using v2_DataObject_v2 = DRADEVIO.bt.psa.v2.DataObjectV23;
using v3_DataObject = DRADEVIO.bt.psa.v3.DataObjectV30;
using v4_DataObject = DRADEVIO.bt.psa.v4.DataObjectV77;
using V23 = DRADEVIO.bt.psa.v2.DataConvertV23;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v2.Plugin;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV20.UserAuth 
{
    /// <summary>
    /// ユーザー情報をV77からV20へ変換するクラス
    /// </summary>
    public class CUser
    {
        #region "Public method"
        /// <summary>
        /// ユーザー情報リストを作成する
        /// </summary>
        /// <param name="sourceList">変換元の情報</param>
        /// <returns>変換先の情報</returns>
        public static v2_DataObject.Device.UserAuth.CUserInfoCollection CreateCollection(v4_DataObject.Device.UserAuth.CUserInfoCollection sourceList, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // oAppOption goes only to the V77→V30 stage. The later stages receive just the
            // previous stage's collection.
            return V23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(UnityToUnity.V77toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)));
        }

        /// <summary>
        /// ユーザー情報リストを作成する
        /// </summary>
        /// <param name="sourceList">変換元の情報</param>
        /// <param name="destList">変換先の情報</param>
        /// <param name="intStartIndex">処理対象のデータのIndex</param>
        /// <returns>総数</returns>
        public static int MoveCollection(v4_DataObject.Device.UserAuth.CUserInfoCollection sourceList
                                        ,ref v2_DataObject.Device.UserAuth.CUserInfoCollection destList 
                                        , int intStartIndex,
                                        v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Both intermediate hops convert the whole source with CreateCollection, whatever
            // intStartIndex is. destList and the index reach only the final MoveCollection, whose
            // count is returned.
            return V23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(UnityToUnity.V77toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), ref destList, intStartIndex);
        }

        /// <summary>
        /// ユーザー情報を作成する
        /// </summary>
        /// <param name="source">変換元の情報</param>
        /// <param name="dest">変換先の情報</param>
        /// <returns>変換先の情報</returns>
        public static v2_DataObject.Device.UserAuth.CUserInfo ConvertItem(v4_DataObject.Device.UserAuth.CUserInfo source
                                                                         ,v2_DataObject.Device.UserAuth.CUserInfo dest, 
                                                                         v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // dest is passed by value. The V30 and V23 stages receive null as their destination,
            // and the caller's dest is used only by the V23→V20 stage.
            return V23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(UnityToUnity.V77toV30.UserAuth.CUser.ConvertItem(source, null, oAppOption), null), dest);
        }
        
        /// <summary>
        /// 認証情報ユーザ設定情報を作成する
        /// </summary>
        /// <param name="source">変換元の情報</param>
        /// <param name="dest">変換先の情報</param>
        /// <returns>返還先の情報</returns>
        public static v2_DataObject.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(v4_DataObject.Device.UserAuth.Parameter.CAuthUserSetting source, 
            ref v2_DataObject.Device.UserAuth.Parameter.CAuthUserSetting dest,
            v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The intermediate targets start as null and are passed by ref, so no caller object is
            // used below the V20 level.
            v2_DataObject_v2.Device.UserAuth.Parameter.CAuthUserSetting v2 = null;
            v3_DataObject.Device.UserAuth.Parameter.CAuthUserSetting v3 = null;
            // oAppOption is used only by the first hop. The result then flows V30→V23→V20 into the
            // caller's dest.
            return V23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(UnityToUnity.V77toV30.UserAuth.CUser.ConvertAuthUserSetting(source, ref v3, oAppOption), ref v2), ref dest);
        }

        /// <summary>
        /// カウンタ情報を作成する
        /// </summary>
        /// <param name="source">変換元の情報</param>
        /// <param name="dest">変換先の情報</param>
        /// <returns>変換先の情報</returns>
        public static v2_DataObject.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(v4_DataObject.Device.UserAuth.Parameter.CTypeCounter source
                                                                           , ref v2_DataObject.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Counter conversion takes no application option, and its intermediates start as null.
            v2_DataObject_v2.Device.UserAuth.Parameter.CTypeCounter v2 = null;
            v3_DataObject.Device.UserAuth.Parameter.CTypeCounter v3 = null;
            // Type counters go V77→V30, then V30→V23, then V23→V20 into dest.
            return V23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(UnityToUnity.V77toV30.UserAuth.CUser.ConvertTypeCounter(source, ref v3), ref v2), ref dest);
        }
        /// <summary>
        /// カウンタ情報を作成する
        /// </summary>
        /// <param name="source">変換元の情報</param>
        /// <param name="dest">変換先の情報</param>
        /// <returns>変換先の情報</returns>
        public static v2_DataObject.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(v4_DataObject.Device.UserAuth.Parameter.CSizeCounter source
                                                                           , ref v2_DataObject.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // The size-counter intermediates start as null and are passed by ref, as for type
            // counters.
            v2_DataObject_v2.Device.UserAuth.Parameter.CSizeCounter v2 = null;
            v3_DataObject.Device.UserAuth.Parameter.CSizeCounter v3 = null;
            // Size counters take the same three-stage route, ending in the caller's dest.
            return V23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(UnityToUnity.V77toV30.UserAuth.CUser.ConvertSizeCounter(source, ref v3), ref v2), ref dest);
        }
        #endregion
    }
}
