/*
 * Converts user authentication settings and Active Directory domain info from V711 to V20 by
 * chaining the V711-to-V30, V30-to-V23 and V23-to-V20 converters of the same name.
 */
using V30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV20.UserAuth
{
    public class CAuthSetting
    {
        public static v2.DataObject.Device.UserAuth.CAuthSetting ConvertItem(
          v4.DataObjectV711.Device.UserAuth.CAuthSetting source, ref v2.DataObject.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            // Both intermediates start null and are passed by ref as destinations of the first two
            // steps, and the final step writes into the caller's dest.
            v2.DataObjectV23.Device.UserAuth.CAuthSetting V23AuthSetting = null;
            v3.DataObjectV30.Device.UserAuth.CAuthSetting V30AuthSetting = null;
            // IsNeedTrack is passed only to the V711-to-V30 step; the later steps get just the
            // previous result.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(V30toV23.UserAuth.CAuthSetting.ConvertItem(V711toV30.UserAuth.CAuthSetting.ConvertItem(source, ref V30AuthSetting, IsNeedTrack), ref V23AuthSetting), ref dest);
        }
        public static v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(v4.DataObjectV711.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Converts a single domain info object, with the three steps applied innermost first.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(V30toV23.UserAuth.CAuthSetting.ConvertList(V711toV30.UserAuth.CAuthSetting.ConvertList(source)));
        }
    }
}
