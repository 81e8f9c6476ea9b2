/*
 * Converts authentication settings and Active Directory domain info from V79 to V23. Each value
 * passes through the V79toV30 converter and then the V30toV23 converter, and the second result is
 * returned.
 */
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
using v2 = DRADEVIO.bt.psa.v2;
using v4 = DRADEVIO.bt.psa.v4;
using v4_Para = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;
using v4_Auth = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
using v4_Dev = DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using V30DataObject = DRADEVIO.bt.psa.v3.DataObjectV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV23.UserAuth
{
    /// <summary>
    /// 無商標 変換 V79(CAuthSetting)-> > V23(CAuthSetting)
    /// </summary>
    public class CAuthSetting
    {
        public static v2.DataObjectV23.Device.UserAuth.CAuthSetting ConvertItem(v4_Auth.CAuthSetting source, ref v2.DataObjectV23.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            // Null V30 placeholder for the first step's ref argument. IsNeedTrack is also consumed
            // only by that first step, while dest goes by ref to the second.
            V30DataObject.Device.UserAuth.CAuthSetting deleteUni = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(V79toV30.UserAuth.CAuthSetting.ConvertItem(source, ref deleteUni, IsNeedTrack), ref dest);
        }

        public static v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(v4.DataObjectV79.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Domain info has no dest argument; its V30 form is built and handed straight on.
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(V79toV30.UserAuth.CAuthSetting.ConvertList(source));
        }
    }
}
