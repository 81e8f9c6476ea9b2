/*
 * Upgrades v2 authentication settings and Active Directory domain entries to V50 by chaining the
 * V20toV23, V23toV30 and V30toV50 converters of the same names. The method returns whatever the
 * last stage returns. Each intermediate stage gets a fresh null holder by ref, so it has no
 * existing target to write into. Only the caller's dest reaches the final stage.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V20toV50.UserAuth
{
    public class CAuthSetting
    {
        public static v4.DataObjectV50.Device.UserAuth.CAuthSetting ConvertItem(v2.DataObject.Device.UserAuth.CAuthSetting source, ref v4.DataObjectV50.Device.UserAuth.CAuthSetting dest)
        {
            // These local holders start null and are not read after the calls. Only each stage's
            // return value is passed on to the next.
            v2.DataObjectV23.Device.UserAuth.CAuthSetting _v2Object = null;
            v3.DataObjectV30.Device.UserAuth.CAuthSetting _v3Object = null;
            return v4.DataConvertV711.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, ref _v2Object), ref _v3Object), ref dest);
        }
        public static v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _v2Object = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _v3Object = null;
            return v4.DataConvertV711.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, ref _v2Object), ref _v3Object), ref dest);
        }
    }

}
