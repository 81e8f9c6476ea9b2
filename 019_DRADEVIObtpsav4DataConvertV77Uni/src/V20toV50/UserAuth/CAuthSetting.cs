/*
 * Converts v2 account settings and Active Directory domain info to the v50 model by chaining three
 * converters: V20toV23, then V23toV30, then V30toV50. Both methods have the same shape. Each
 * middle step gets its own local by ref, and only the caller's dest reaches the last step, so the
 * caller's variable may be filled or replaced there. No field is mapped in this class, so all
 * mapping rules sit in the chained converters.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V20toV50.UserAuth
{
    /// <summary>アカウント設定変換クラス</summary>
    public class CAuthSetting
    {
        /// <summary>
        /// アカウント設定を変換する
        /// </summary>
        /// <param name="source">原本</param>
        /// <param name="dest">変換後</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting dest)
        {
            // The v23 and v30 holders start at their default value, and the step that receives
            // each one by ref may fill or replace it; neither is read again after the call.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting _oSetting23 = default(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting);
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting _oSetting30 = default(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting);
            // Evaluated innermost first: source becomes v23, then v30, then the v50 result
            // produced for dest.
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting _rtValue = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, ref _oSetting23), ref _oSetting30), ref dest);
            return _rtValue;
        }

        /// <summary>
        /// ActiveDirectoryドメイン情報を変換する
        /// </summary>
        /// <param name="source">原本</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // Runs the same three-step chain as ConvertItem, applied to one Active Directory
            // domain entry with its own separate holders.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _oInfo23 = default(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo);
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _oInfo30 = default(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo);
            // The value returned is whatever the V30toV50 step returns for dest, so callers should
            // use it rather than assume dest alone holds the result.
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _rtValue = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, ref _oInfo23), ref _oInfo30), ref dest);
            return _rtValue;
        }
    }
}
