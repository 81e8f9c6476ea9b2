/*
 * Converts user authentication settings and domain info entries from the v4 V716 model to the v2
 * model. It chains the V716toV30, V30toV23 and V23toV20 CAuthSetting converters, innermost first,
 * so that each result feeds the next. Nothing is mapped here and no state is kept.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV20.UserAuth
{
    using v2.DataObject;
    using v2.DataObject.Device.UserAuth;
    using v2.DataObject.Device.UserAuth.Parameter;
    using v4.DataObjectV716.Device.UserAuth;
    using v4.DataObjectV716.Device.UserAuth.Parameter;
    /// <summary>
    /// ユーザー認証設定情報変換クラス
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// ユーザー認証設定変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="source"> 変換前データ</param>
        /// <param name="dest"> 変換後データ</param>
        /// <returns> CAuthSetting（変換後データ）</returns>
        public static v2.DataObject.Device.UserAuth.CAuthSetting ConvertItem(v4.DataObjectV716.Device.UserAuth.CAuthSetting source, ref v2.DataObject.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            v2.DataObjectV23.Device.UserAuth.CAuthSetting V23 = null;
            v3.DataObjectV30.Device.UserAuth.CAuthSetting V30 = null;
            // IsNeedTrack reaches only the first stage. The intermediates V30 and V23 start null
            // and go by ref to their stages, and the caller's dest is used only by the last stage.
            return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(v4.DataConvertV716.UnityToUnity.V716toV30.UserAuth.CAuthSetting.ConvertItem(source, ref V30, IsNeedTrack), ref V23), ref dest);
        }

        /// <summary>
        /// ユーザー認証ドメイン情報ドメインリスト変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="source"> 変換前データ</param>
        /// <returns> CActiveDirectoryDomainInfo（変換後データ）</returns>
        public static v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(v4.DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // One domain info entry goes through the same three stages, with no destination
            // involved at any of them.
            return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(v4.DataConvertV716.UnityToUnity.V716toV30.UserAuth.CAuthSetting.ConvertList(source)));
        }
    }
}
