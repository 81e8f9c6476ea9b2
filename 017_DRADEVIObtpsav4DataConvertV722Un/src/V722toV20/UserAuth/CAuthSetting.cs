/*
 * Converts authentication settings and Active Directory domain information from V7.22 to V2.0
 * through the V7.22-to-V3.0, V3.0-to-V2.3 and V2.3-to-V2.0 converters in turn.
 */
using V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V722toV20.UserAuth
{
    public class CAuthSetting
    {

        #region データ変換

        /// <summary>
        /// 認証設定を変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換対象</param>
        /// <param name="IsNeedTrack">部門管理の要否</param>
        /// <returns>変換先</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting ConvertItem(
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CAuthSetting source,
            ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting dest,
            bool IsNeedTrack)
        {
            // v30 and v23 are by-ref targets for the first two stages and are dropped afterward;
            // only dest reaches the caller.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting v23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting v30 = null;

            // IsNeedTrack goes only to the first stage, V7.22 to V3.0, so the later stages see
            // only the object that stage produced.
            return V23toV20.UserAuth.CAuthSetting.ConvertItem(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(V722toV30.UserAuth.CAuthSetting.ConvertItem(source, ref v30, IsNeedTrack), ref v23), ref dest);

        }

        /// <summary>
        /// ActiveDirectoryドメイン情報を変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換先</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // One domain info object goes through the three list converters in order, and the last
            // one's result is returned.
            return V23toV20.UserAuth.CAuthSetting.ConvertList(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(V722toV30.UserAuth.CAuthSetting.ConvertList(source)));
        }
        #endregion
    }
}
