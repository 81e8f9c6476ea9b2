/*
 * Converts user data from the v4 V716 model to the v2 model, covering user collections, single
 * users, and the authenticated-user settings with their total and size counters. Every method
 * nests the V716toV30, V30toV23 and V23toV20 CUser converters, innermost first, and passes each
 * result to the next stage. Where a method takes a CAppOption, only the V716toV30 stage receives
 * it. No state is kept between calls.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV20.UserAuth
{
    using v2.DataObject.Device.UserAuth;
    using v2.DataObject.Device.UserAuth.Parameter;
    using v2.Plugin.InterfaceDefine.AppOption;
    using v4.DataObjectV716.Device.UserAuth;
    using v4.DataObjectV716.Device.UserAuth.Parameter;
    /// <summary>
    /// ユーザー変換クラス
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// ユーザー変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="sourceList"> 変換前データ</param>
        /// <returns> CUserInfoCollection（変換後データ）</returns>
        public static v2.DataObject.Device.UserAuth.CUserInfoCollection CreateCollection(v4.DataObjectV716.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // The first stage receives oAppOption together with the source list. The other two
            // stages see only the converted collection.
            return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(v4.DataConvertV716.UnityToUnity.V716toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)));
        }

        /// <summary>
        /// ユーザー変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="sourceList"> 変換前データ</param>
        /// <param name="destList"> 変換後データ</param>
        /// <param name="intStartIndex"> 検索対象Index</param>
        /// <param name="oAppOption"> アプリケーションオプション</param>
        /// <returns> int（報告件数）</returns>
        public static int MoveCollection(v4.DataObjectV716.Device.UserAuth.CUserInfoCollection sourceList,
            ref v2.DataObject.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // The first two stages build a V23 collection just as CreateCollection does. The last
            // stage then moves it into destList from intStartIndex on, and its int result is
            // returned unchanged.
            return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(v4.DataConvertV716.UnityToUnity.V716toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), ref destList, intStartIndex);
        }

        /// <summary>
        /// ユーザー変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="source"> 変換前データ</param>
        /// <param name="dest"> 変換後データ</param>
        /// <returns> CUserInfo（変換後データ）</returns>
        public static v2.DataObject.Device.UserAuth.CUserInfo ConvertItem(v4.DataObjectV716.Device.UserAuth.CUserInfo source, v2.DataObject.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
        {
            // dest is passed by value, so the last stage may fill the object but cannot swap the
            // caller's reference. The two intermediate stages get a literal null destination, and
            // the returned object is the result to use.
            return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(v4.DataConvertV716.UnityToUnity.V716toV30.UserAuth.CUser.ConvertItem(source, null, oAppOption), null), dest);
        }

        /// <summary>
        /// ユーザー認証ユーザー情報変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="source"> 変換前データ</param>
        /// <param name="dest"> 変換後データ</param>
        /// <returns> CAuthUserSetting（変換後データ）</returns>
        public static v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(v4.DataObjectV716.Device.UserAuth.Parameter.CAuthUserSetting source, ref v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
        {
            // V30 and V23 start null and are passed by ref only to their own stages; they are not
            // read afterwards.
            v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting V23 = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting V30 = null;
            // oAppOption is used only in the first stage. The caller's dest is handed by ref to
            // the V23toV20 stage alone.
            return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(v4.DataConvertV716.UnityToUnity.V716toV30.UserAuth.CUser.ConvertAuthUserSetting(source, ref V30, oAppOption), ref V23), ref dest);
        }

        /// <summary>
        /// ユーザー認証ユーザー集計情報トータル情報変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="source"> 変換前データ</param>
        /// <param name="dest"> 変換後データ</param>
        /// <returns> CTypeCounter（変換後データ）</returns>
        public static v2.DataObject.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(v4.DataObjectV716.Device.UserAuth.Parameter.CTypeCounter source, ref v2.DataObject.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter V23 = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter V30 = null;
            // The total counter uses the CTypeCounter converters of the CUser classes at each
            // stage, with no app option involved.
            return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(v4.DataConvertV716.UnityToUnity.V716toV30.UserAuth.CUser.ConvertTypeCounter(source, ref V30), ref V23), ref dest);
        }

        /// <summary>
        /// ユーザー認証ユーザー集計情報サイズ別情報変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="source"> 変換前データ</param>
        /// <param name="dest"> 変換後データ</param>
        /// <returns> CSizeCounter（変換後データ）</returns>
        public static v2.DataObject.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(v4.DataObjectV716.Device.UserAuth.Parameter.CSizeCounter source, ref v2.DataObject.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter V23 = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter V30 = null;
            // The size-based counter follows the same pattern through the CSizeCounter converters,
            // ending with the caller's dest.
            return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(v4.DataConvertV716.UnityToUnity.V716toV30.UserAuth.CUser.ConvertSizeCounter(source, ref V30), ref V23), ref dest);
        }
    }
}
