/*
 * Forwards V23-to-V30 conversion of authenticated-user information to the v3 DataConvertV30 CUser
 * converter. It covers collections, moves into an existing collection at a start index, single
 * user entries, and the auth user setting, type counter and size counter parameters. It has the
 * same shape as CTrack, but every call targets the CUser converter. The counter conversions here
 * and in CTrack are therefore separate code paths, even for the same parameter types.
 */
using Source = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using Dest = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using V23Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter;
using V30Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V23toV30.UserAuth
{
    /// <summary>
    /// V23の認証ユーザ情報を、V30の認証ユーザ情報に変換
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// GetDeviceUserInformationResult[]のCollectionを、V30相当のCollectionに変換
        /// </summary>
        /// <param name="sourceList">V23データ</param>
        /// <returns>V30相当のGetDeviceUserInformationResult[]</returns>
        public static Dest.CUserInfoCollection CreateCollection(Source.CUserInfoCollection sourceList)
        {
            // The V30 collection returned is whatever the v3 converter builds, with no copy or
            // check made here.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList);
        }

        /// <summary>
        /// CUserInfoCollection(Iist)を変換して、指定位置から対象配列に変換して対象配列へコピー
        /// </summary>
        /// <param name="sourceList">V23データ</param>
        /// <param name="destList">V30データ</param>
        /// <param name="intStartIndex">コピー開始位置</param>
        /// <returns>変換したデータ数</returns>
        public static int MoveCollection(Source.CUserInfoCollection sourceList, ref Dest.CUserInfoCollection destList, int intStartIndex)
        {
            // intStartIndex is forwarded as given. The returned count, and any collection assigned
            // to destList through ref, come from the v3 converter.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, ref destList, intStartIndex);
        }

        /// <summary>
        /// GetDeviceUserInformationResultからV30のGetDeviceUserInformationResultへ変換
        /// </summary>
        /// <param name="source">V23データ</param>
        /// <returns>V30のGetDeviceUserInformationResult</returns>
        public static Dest.CUserInfo ConvertItem(Source.CUserInfo source, Dest.CUserInfo dest)
        {
            // dest is passed by value, so only the returned object carries a replacement back to
            // the caller. The v3 converter can fill dest but cannot change the caller's reference.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest);
        }

        /// <summary>
        /// CAuthUserSettingからV30のCAuthUserSettingに変換
        /// </summary>
        /// <param name="source">V23データ</param>
        /// <returns>V30のCAuthUserSetting</returns>
        public static V30Param.CAuthUserSetting ConvertAuthUserSetting(V23Param.CAuthUserSetting source, ref V30Param.CAuthUserSetting dest)
        {
            // The parameter converters take dest by ref, so a V30 object the v3 converter assigns
            // reaches the caller in addition to being returned.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, ref dest);
        }

        /// <summary>
        /// CTypeCounterからV30のCTypeCounterに変換する
        /// </summary>
        /// <param name="source">V23データ</param>
        /// <returns>V30のCTypeCounter</returns>
        public static V30Param.CTypeCounter ConvertTypeCounter(V23Param.CTypeCounter source, ref V30Param.CTypeCounter dest)
        {
            // Uses the same parameter type as CTrack.ConvertTypeCounter, but is forwarded to the
            // CUser converter instead.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, ref dest);
        }

        /// <summary>
        /// CSizeCounterからV30のCSizeCounterに変換する
        /// </summary>
        /// <param name="source">V23データ</param>
        /// <returns>V30のCSizeCounter</returns>
        public static V30Param.CSizeCounter ConvertSizeCounter(V23Param.CSizeCounter source, ref V30Param.CSizeCounter dest)
        {
            // The size counter follows the same by-ref pattern and likewise targets the CUser
            // converter, not CTrack.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, ref dest);
        }

    }
}
