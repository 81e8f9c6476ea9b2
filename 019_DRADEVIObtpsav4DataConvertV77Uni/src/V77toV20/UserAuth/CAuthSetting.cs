/*
 * Converts authentication settings and Active Directory domain entries from V77 to V20 by chaining
 * the V77→V30, V30→V23 and V23→V20 converters. Neither method maps fields itself. The innermost
 * V77→V30 call runs first, and each stage's result becomes the next stage's source.
 */
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter;
using v2_DataObject = DRADEVIO.bt.psa.v2.DataObject;
using v2_DataObject_v2 = DRADEVIO.bt.psa.v2.DataObjectV23;
using v3_DataObject = DRADEVIO.bt.psa.v3.DataObjectV30;
using v4_DataObject = DRADEVIO.bt.psa.v4.DataObjectV77;
using V23 = DRADEVIO.bt.psa.v2.DataConvertV23;


namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV20.UserAuth
{
    /// <summary>
    /// 認証設定情報をV77からV20へ変換するクラス
    /// </summary>
    public class CAuthSetting
    {
        #region "Public method"
        /// <summary>
        /// 認証設定情報を作成する
        /// </summary>
        /// <param name="source">変換元の情報</param>
        /// <param name="dest">返還先の情報</param>
        /// <param name="IsNeedTrack">必要カウンタ種別</param>
        /// <returns>変換先の情報</returns>
        public static v2_DataObject.Device.UserAuth.CAuthSetting ConvertItem(v4_DataObject.Device.UserAuth.CAuthSetting source, ref v2_DataObject.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            // The intermediate targets start as null and are passed by ref to their stages. Only
            // the last stage sees the caller's dest.
            v2_DataObject_v2.Device.UserAuth.CAuthSetting v2 = null;
            v3_DataObject.Device.UserAuth.CAuthSetting v3 = null;
            // IsNeedTrack goes only to the V77→V30 stage, so its effect comes from that first hop
            // alone.
            return V23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(UnityToUnity.V77toV30.UserAuth.CAuthSetting.ConvertItem(source, ref v3, IsNeedTrack), ref v2), ref dest);
        }

        /// <summary>
        /// Active Directoryドメイン情報リストを作成する
        /// </summary>
        /// <param name="source">変換元の情報</param>
        /// <returns>Active Directoryドメイン情報</returns>
        public static v2_DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(v4_DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // A single domain info object goes through the same three stages with no destination
            // argument at any stage.
            return V23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(UnityToUnity.V77toV30.UserAuth.CAuthSetting.ConvertList(source)));
        }
        #endregion
    }
}
