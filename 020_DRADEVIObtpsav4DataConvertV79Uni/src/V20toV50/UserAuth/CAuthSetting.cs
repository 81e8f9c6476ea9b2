/*
 * Converts user authentication settings and Active Directory domain entries from the v2 model into
 * the v5.0 model. Each object is fed through three converters in turn: v2 to v2.3, v2.3 to v3.0,
 * and v3.0 to v5.0. Both methods hold null intermediate targets and hand the caller's destination
 * only to the final stage, so this class does no field mapping of its own.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V20toV50.UserAuth
{
    using DataObject = DRADEVIO.bt.psa.v2.DataObject;
    using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
    using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
    using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;
    using DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30;

    public class CAuthSetting
    {
        /// <summary>
        /// オブジェクトコピー処理
        /// </summary>
        /// <param name="source">変換前オブジェクト</param>
        /// <param name="dest">変換後オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV50.Device.UserAuth.CAuthSetting ConvertItem(DataObject.Device.UserAuth.CAuthSetting source, ref DataObjectV50.Device.UserAuth.CAuthSetting dest)
        {
            // The intermediate targets start as null, so each inner stage gets no existing object
            // to fill. Its return value, not these locals, feeds the next stage.
            DataObjectV23.Device.UserAuth.CAuthSetting dest23 = null;
            DataObjectV30.Device.UserAuth.CAuthSetting dest30 = null;
            // dest is passed through by ref, so whatever the v5.0 stage assigns to it reaches the
            // caller's variable as well as being returned.
            return DataConvertV79.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, ref dest23), ref dest30), ref dest);
        }

        /// <summary>
        /// オブジェクトコピー処理
        /// </summary>
        /// <param name="source">変換前オブジェクト</param>
        /// <param name="dest">変換後オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest23 = null;
            DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest30 = null;
            // This is the same three-stage chain as ConvertItem, applied to a single domain entry;
            // the caller's dest is forwarded by ref only to the v5.0 stage.
            return DataConvertV79.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertList(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, ref dest23), ref dest30), ref dest);
        }
    }
}
