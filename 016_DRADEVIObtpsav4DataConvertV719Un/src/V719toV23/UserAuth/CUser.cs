/*
 * Converts V719 user information to V2.3: whole user collections, single users, the per-user
 * authentication setting, and type and size counters. Each method chains the V719toV30 converter
 * and the V30toV23 converter. The application options reach only the first stage, so anything that
 * depends on them is decided while producing V3.0 data. The counter methods take no options and go
 * through CUser's own counter converters rather than CTrack's.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV23.UserAuth
{
    /// <summary>
    /// 認証－ユーザの変換クラス
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// ユーザ情報のコレクションからユーザ情報（V2.3～）のコレクションへ変換
        /// </summary>
        /// <param name="sourceList">認証バージョン(V4.x)</param>
        public static v2.DataObjectV23.Device.UserAuth.CUserInfoCollection CreateCollection(
            DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList,
            v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // oAppOption is given to the first stage only; the V3.0 collection is then passed to
            // the second stage without options.
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(
                V719toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption));
        }

        /// <summary>
        /// ユーザ情報のコレクションからユーザ情報（V2.3～）のコレクションへ、変換して移動
        /// </summary>
        /// <param name="sourceList">認証バージョン(V4.x)</param>
        public static int MoveCollection(
            DataObjectV719.Device.UserAuth.CUserInfoCollection sourceList,
            ref v2.DataObjectV23.Device.UserAuth.CUserInfoCollection destList,
            int intStartIndex,
            v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The first stage is the same as in CreateCollection. Placement into destList from
            // intStartIndex, any replacement of destList via ref, and the int result come from the
            // second stage.
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(
                V719toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption), ref destList, intStartIndex);
        }

        /// <summary>
        /// ユーザ情報からユーザ情報（V2.3～）へ変換
        /// </summary>
        /// <param name="source">認証バージョン(V4.x)</param>
        public static v2.DataObjectV23.Device.UserAuth.CUserInfo ConvertItem(
          DataObjectV719.Device.UserAuth.CUserInfo source,
          v2.DataObjectV23.Device.UserAuth.CUserInfo dest,
          v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The first stage receives null as its destination and produces its own V3.0 user.
            // dest is passed by value, so the caller's variable is never reassigned and the return
            // value carries the result.
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(V719toV30.UserAuth.CUser.ConvertItem(source, null, oAppOption), dest);
        }

        /// <summary>
        /// ユーザ認証設定情報をユーザ認証設定情報（V2.3～）へ変換
        /// </summary>
        /// <param name="source">認証バージョン(V4.x)</param>
        public static v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(
            DataObjectV719.Device.UserAuth.Parameter.CAuthUserSetting source,
            ref v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting dest,
            v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The V3.0 setting starts as null and comes back through ref from the first stage,
            // which also uses oAppOption. dest is forwarded by ref, so the second stage may
            // replace it.
            v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting v30 = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V719toV30.UserAuth.CUser.ConvertAuthUserSetting(source, ref v30, oAppOption), ref dest);
        }

        /// <summary>
        /// タイプカウンターをタイプカウンター（V2.3～）へ変換
        /// </summary>
        /// <param name="source">認証バージョン(V4.x)</param>
        public static v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(
            DataObjectV719.Device.UserAuth.Parameter.CTypeCounter source,
            ref v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Type counters carry no options and follow the plain two-stage path.
            v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter v30 = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(V719toV30.UserAuth.CUser.ConvertTypeCounter(source, ref v30), ref dest);
        }

        /// <summary>
        /// サイズカウンターをサイズカウンター（V2.3～）へ変換
        /// </summary>
        /// <param name="source">認証バージョン(V4.x)</param>
        public static v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(
            DataObjectV719.Device.UserAuth.Parameter.CSizeCounter source,
            ref v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Size counters use the same two-stage path, with a null V3.0 intermediate filled
            // through ref.
            v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter v30 = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(V719toV30.UserAuth.CUser.ConvertSizeCounter(source, ref v30), ref dest);
        }
    }
}
