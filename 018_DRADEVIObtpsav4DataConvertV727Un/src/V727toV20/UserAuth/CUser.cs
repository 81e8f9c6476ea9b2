/*
 * Converts V727 user account data to V20 by chaining the V727-to-V30, V30-to-V23 and V23-to-V20
 * CUser converters. The data covers user info collections, single user info, authentication user
 * settings, and type and size counters. The methods that take a CAppOption pass it only to the
 * first stage, so later stages see only that stage's output. Destinations are handled as in the
 * track converter: the collection methods let the stages build intermediates, ConvertItem passes
 * null and a by-value dest, and the parameter methods use null by-ref locals for the first two
 * stages.
 */
using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;
using V2 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth;
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using V23P = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter;
using V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using V30P = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;
using V7XX = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;


namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV20.UserAuth
{
    /// <summary>
    /// アカウントのユーザー情報クラス
    /// </summary>
    public class CUser
    {
        #region CreateCollection
        /// <summary>
        /// アカウントのユーザーコレクションからユーザーコレクションを作成する
        /// </summary>
        /// <param name="sourceList">アカウントのユーザーコレクション</param>
        /// <returns>ユーザーコレクション</returns>
        public static V2.CUserInfoCollection CreateCollection(V7XX.CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // oAppOption goes only to the V727-to-V30 collection stage. The V30-to-V23 and
            // V23-to-V20 stages receive just the intermediate collections.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(
                    DataConvertV727.UnityToUnity.V727toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)));
        }
        #endregion

        #region MoveCollection
        /// <summary>
        /// 入力元である DataObjectV727.Device.UserAuth.CUserInfoCollection から
        /// 出力先である DataObjectV20.Device.UserAuth.CUserInfoCollection に移動する
        /// </summary>
        /// <param name="sourceList">入力元であるDataObjectV727.Device.UserAuth.CUserInfoCollection</param>
        /// <param name="destList">出力先であるDataObjectV20.Device.UserAuth.CUserInfoCollection</param>
        /// <param name="intStartIndex">開始位置</param>
        /// <returns>変換した配列カウント</returns>
        public static int MoveCollection(V7XX.CUserInfoCollection sourceList, ref V2.CUserInfoCollection destList, int intStartIndex
                                        , DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The first two stages build complete collections, with oAppOption applied at the
            // first. Only the last stage places items into destList from intStartIndex, and the
            // method returns the count that stage reports.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(
                    DataConvertV727.UnityToUnity.V727toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), ref destList, intStartIndex);
        }
        #endregion

        #region ConvertItem
        /// <summary>
        /// 入力元である DataObjectV727.Device.UserAuth.CUserInfoから
        /// 出力先である DataObjectV20.Device.UserAuth.CUserInfoに移動する
        /// </summary>
        /// <param name="source">入力元であるDataObjectV727.Device.UserAuth.CUserInfo</param>
        /// <param name="dest">変換後を示すDataObjectV20.Device.UserAuth.CUserInfo</param>
        /// <returns>DataObjectV20.Device.UserAuth.CUserInfo</returns>
        public static V2.CUserInfo ConvertItem(V7XX.CUserInfo source, V2.CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Null destinations are used for the first two stages. dest is passed by value, so the
            // caller's variable is never replaced by this method and the return value is the
            // result to use.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(
                    DataConvertV727.UnityToUnity.V727toV30.UserAuth.CUser.ConvertItem(source, null, oAppOption), null), dest);
        }
        #endregion

        #region ConvertAuthUserSetting
        /// <summary>
        /// 入力元である DataObjectV727.Device.UserAuth.Parameter.CAuthUserSettingから
        /// 出力先である DataObjectV20.Device.UserAuth.Parameter.CAuthUserSettingに移動する
        /// </summary>
        /// <param name="source">入力元であるDataObjectV727.Device.UserAuth.Parameter.CAuthUserSetting</param>
        /// <param name="dest">変換後を示すDataObjectV20.Device.UserAuth.Parameter.CAuthUserSetting</param>
        /// <returns>DataObjectV20.Device.UserAuth.Parameter.CAuthUserSetting</returns>
        public static V2.Parameter.CAuthUserSetting ConvertAuthUserSetting(V7XX.Parameter.CAuthUserSetting source, ref V2.Parameter.CAuthUserSetting dest
                                                                        , DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // v3 and v2 are null by-ref destination slots for the first and middle stages; they
            // are not read after the call.
            V23.Parameter.CAuthUserSetting    v2 = null;
            V30.Parameter.CAuthUserSetting    v3 = null;

            // oAppOption is passed only to the first stage, as in the collection methods; the
            // caller's dest goes by ref to the last stage.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(
                    DataConvertV727.UnityToUnity.V727toV30.UserAuth.CUser.ConvertAuthUserSetting(source, ref v3, oAppOption), ref v2), ref dest);
        }
        #endregion

        #region ConvertTypeCounter
        /// <summary>
        /// 入力元である DataObjectV727.Device.UserAuth.Parameter.CTypeCounter から
        /// 出力先である DataObjectV20.Device.UserAuth.Parameter.CTypeCounter に移動する
        /// </summary>
        /// <param name="source">入力元であるDataObjectV727.Device.UserAuth.Parameter.CTypeCounter</param>
        /// <param name="dest">変換後を示すDataObjectV20.Device.UserAuth.Parameter.CTypeCounter</param>
        /// <returns>DataObjectV20.Device.UserAuth.Parameter.CTypeCounter</returns>
        public static V2.Parameter.CTypeCounter ConvertTypeCounter(V7XX.Parameter.CTypeCounter source, ref V2.Parameter.CTypeCounter dest)
        {
            // These locals use the Parameter-namespace aliases V30P and V23P, while
            // ConvertAuthUserSetting reaches the same namespaces through V30.Parameter and
            // V23.Parameter.
            V23P.CTypeCounter    v2 = null;
            V30P.CTypeCounter    v3 = null;

            // The type counter goes through the three stages with no CAppOption, ending in the
            // caller's dest by ref.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(
                    DataConvertV727.UnityToUnity.V727toV30.UserAuth.CUser.ConvertTypeCounter(source, ref v3), ref v2), ref dest);
        }
        #endregion

        #region ConvertSizeCounter
        /// <summary>
        /// 入力元である DataObjectV727.Device.UserAuth.Parameter.CSizeCounter から
        /// 出力先である DataObjectV20.Device.UserAuth.Parameter.CSizeCounter に移動する
        /// </summary>
        /// <param name="source">入力元であるDataObjectV727.Device.UserAuth.Parameter.CSizeCounter</param>
        /// <param name="dest">変換後を示すDataObjectV20.Device.UserAuth.Parameter.CSizeCounter </param>
        /// <returns>DataObjectV20.Device.UserAuth.Parameter.CSizeCounter</returns>
        public static V2.Parameter.CSizeCounter ConvertSizeCounter(V7XX.Parameter.CSizeCounter source, ref V2.Parameter.CSizeCounter dest)
        {
            // These are the null by-ref slots for the first two size counter stages.
            V23P.CSizeCounter    v2 = null;
            V30P.CSizeCounter    v3 = null;

            // This mirrors ConvertTypeCounter for size counters: three chained stages, with dest
            // filled or replaced by the V23-to-V20 stage.
            return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(
                    DataConvertV727.UnityToUnity.V727toV30.UserAuth.CUser.ConvertSizeCounter(source, ref v3), ref v2), ref dest);
        }
        #endregion
    }
}
