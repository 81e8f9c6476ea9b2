/*
 * Converts V727 user information to V23: user collections, single users, user authentication
 * settings and the Type and Size remaining-count counters. Each method runs the V727→V30 user
 * converter and passes its result to the V30→V23 converter. Where a method takes the application
 * option, it goes only to the first stage, because none of the V30→V23 calls here take one.
 * Nothing is cached between calls, so each call rebuilds the V30 intermediate.
 */
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV30;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV23.UserAuth
{
    public class CUser
    {

        /// <summary>
        /// ユーザ情報のコレクションを作ります。
        /// </summary>
        /// <param name="sourceList">変換元のコレクション</param>
        /// <param name="oAppOption">アプリケーションのオプション</param>
        /// <returns>ユーザ情報の配列</returns>
        public static v2.DataObjectV23.Device.UserAuth.CUserInfoCollection CreateCollection(v4.DataObjectV727.Device.UserAuth.CUserInfoCollection sourceList, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // oAppOption shapes the V30 collection, and the second stage converts that collection
            // without seeing the option.
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(v4.DataConvertV727.UnityToUnity.V727toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption));
        }
        /// <summary>
        /// ユーザ情報のコレクションを移動する。
        /// </summary>
        /// <param name="sourceList">変換元のコレクション</param>
        /// <param name="destList">変換先のコレクション</param>
        /// <param name="intStartIndex">開始インデックス</param>
        /// <returns>次の値</returns>
        public static int MoveCollection(v4.DataObjectV727.Device.UserAuth.CUserInfoCollection sourceList, ref v2.DataObjectV23.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Unlike CTrack.MoveCollection, this method also takes oAppOption. The option is used
            // while building the full V30 collection, before the move into destList from
            // intStartIndex, and destList can be reassigned through ref.
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(v4.DataConvertV727.UnityToUnity.V727toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption), ref destList, intStartIndex);
        }
        /// <summary>
        /// ユーザ情報をコピーする。
        /// </summary>
        /// <param name="source">源</param>
        /// <param name="dest">先</param>
        /// <param name="oAppOption">アプリケーションのオプション</param>
        /// <returns>先</returns>
        public static v2.DataObjectV23.Device.UserAuth.CUserInfo ConvertItem(v4.DataObjectV727.Device.UserAuth.CUserInfo source, v2.DataObjectV23.Device.UserAuth.CUserInfo dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The V30 step is given null as its target along with the option; the caller's dest
            // object, passed by value, goes only to the final V30→V23 call.
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(v4.DataConvertV727.UnityToUnity.V727toV30.UserAuth.CUser.ConvertItem(source, null, oAppOption), dest);
        }

        /// <summary>
        /// ユーザ認証の設定をコピーする。
        /// </summary>
        /// <param name="source">源</param>
        /// <param name="dest">先</param>
        /// <returns>dest</returns>
        public static v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            ConvertAuthUserSetting(v4.DataObjectV727.Device.UserAuth.Parameter.CAuthUserSetting source,
            ref v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting dest, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // dest30 starts null and is not used afterwards. The option applies to the first
            // stage, and the caller's dest is passed by ref to the second.
            v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting dest30 = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(v4.DataConvertV727.UnityToUnity.V727toV30.UserAuth.CUser.ConvertAuthUserSetting(source, ref dest30, oAppOption), ref dest);
        }

        /// <summary>
        /// Type所属の残数を変換します。
        /// </summary>
        /// <param name="source">源</param>
        /// <param name="dest">先</param>
        /// <returns>dest</returns>
        public static v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(
            v4.DataObjectV727.Device.UserAuth.Parameter.CTypeCounter source,
            ref v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Uses the same two-stage order as ConvertAuthUserSetting, but counter conversion
            // takes no option.
            v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter dest30 = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(v4.DataConvertV727.UnityToUnity.V727toV30.UserAuth.CUser.ConvertTypeCounter(source, ref dest30), ref dest);
        }
        /// <summary>
        /// Size所属の残数を変換します。
        /// </summary>
        /// <param name="source">源</param>
        /// <param name="dest">先</param>
        /// <returns>dest</returns>
        public static v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(
            v4.DataObjectV727.Device.UserAuth.Parameter.CSizeCounter source,
            ref v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Size counters are converted like Type counters; only the returned V30 object links
            // the two stages.
            v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter dest30 = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(v4.DataConvertV727.UnityToUnity.V727toV30.UserAuth.CUser.ConvertSizeCounter(source, ref dest30), ref dest);
        }
    }
}
