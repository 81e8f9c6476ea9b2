/*
 * Exposes V23-to-V30 conversion of user data under the V4 namespace. This covers the user-info
 * collection, a single user info, the auth user setting, and the type and size counters. Each
 * method is a one-line call to the matching method of the V3 V23toV30 UserAuth CUser converter and
 * returns its result. The methods have the same shape as CTrack's, including the by-value dest of
 * ConvertItem.
 */
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth;
using V30Data = DRADEVIO.bt.psa.v3.DataObjectV30;


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V23toV30.UserAuth
{
    //====================================================================
    //クラス機能 ：スクリプト化ツール 用の変換クラス
    //作成者     ：--------
    //作成日     ：--------
    //====================================================================

    #region CUser

    /// <summary>
    /// スクリプト化ツール 用の変換クラス.
    /// </summary>
    public class CUser
    {
        #region CreateCollection

        /// <summary>
        /// 変換処理
        /// </summary>
        /// <param name="sourceList">V23.CUserInfoCollection</param>
        /// <returns>V30.CUserInfoCollection</returns>
        public static V30Data.Device.UserAuth.CUserInfoCollection CreateCollection(V23.CUserInfoCollection sourceList)
        {
            // The source list is the only input, and the returned V30 user-info collection comes
            // from the V3 converter.
            return V30.CUser.CreateCollection(sourceList);
        }
        #endregion

        #region MoveCollection

        /// <summary>
        /// MoveCollection
        /// </summary>
        /// <param name="sourceList">V23.CUserInfoCollection</param>
        /// <param name="destList">V30.CUserInfoCollection</param>
        /// <param name="intStartIndex">位置</param>
        /// <returns></returns>
        public static int MoveCollection(V23.CUserInfoCollection sourceList, ref V30Data.Device.UserAuth.CUserInfoCollection destList, int intStartIndex)
        {
            // destList must be an assignable variable because it goes by ref. intStartIndex is
            // forwarded as given, and the returned int comes from the V3 converter.
            return V30.CUser.MoveCollection(sourceList, ref destList, intStartIndex);
        }
        #endregion

        #region ConvertItem
        /// <summary>
        /// CUserInfo変換処理
        /// </summary>
        /// <param name="source">V23.CUserInfo系</param>
        /// <param name="dest">V30.CUserInfo系</param>
        /// <returns>V30.CUserInfo系</returns>
        public static V30Data.Device.UserAuth.CUserInfo ConvertItem(V23.CUserInfo source, V30Data.Device.UserAuth.CUserInfo dest)
        {
            // dest is passed by value, so the V3 converter may fill the caller's object but cannot
            // swap the caller's reference. A different object is visible only through the return
            // value.
            return V30.CUser.ConvertItem(source, dest);
        }
        #endregion

        #region ConvertAuthUserSetting
        /// <summary>
        /// CAuthUserSetting変換処理
        /// </summary>
        /// <param name="source">V23.CAuthUserSetting系</param>
        /// <param name="dest">V30.CAuthUserSetting系</param>
        /// <returns>V30.CAuthUserSetting系</returns>
        public static V30Data.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(V23.Parameter.CAuthUserSetting source, ref V30Data.Device.UserAuth.Parameter.CAuthUserSetting dest)
        {
            // The auth user setting is converted on its own, with dest forwarded by ref so the
            // caller's reference can be replaced.
            return V30.CUser.ConvertAuthUserSetting(source, ref dest);
        }
        #endregion

        #region ConvertTypeCounter
        /// <summary>
        /// CTypeCounter変換処理
        /// </summary>
        /// <param name="source">V23.CTypeCounter系</param>
        /// <param name="dest">V30.CTypeCounter系</param>
        /// <returns>V30.CTypeCounter系</returns>
        public static V30Data.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V23.Parameter.CTypeCounter source, ref V30Data.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Type counters here are routed to the V3 CUser converter, not to V3 CTrack, even
            // though CTrack exposes a method with identical parameter types.
            return V30.CUser.ConvertTypeCounter(source, ref dest);
        }
        #endregion

        #region ConvertSizeCounter
        /// <summary>
        /// CSizeCounter変換処理
        /// </summary>
        /// <param name="source">V23.CSizeCounter系</param>
        /// <param name="dest">V30.CSizeCounter系</param>
        /// <returns>V30.CSizeCounter系</returns>
        public static V30Data.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V23.Parameter.CSizeCounter source, ref V30Data.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Size counters follow the same by-ref forwarding as type counters.
            return V30.CUser.ConvertSizeCounter(source, ref dest);
        }
        #endregion
    }
    #endregion
}
