// CAuthSetting.cs

using System.Windows.Forms;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter;
using v4_UserAuth = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
using v3_UserAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using V23toV712DA = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV30.UserAuth;
using V712toV35TR = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth;
using CAuthSetting_v22 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV23.UserAuth
{
    /// <summary>
    /// CConvertAuthSetting
    /// 認証設定をV23型に変換する
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// Converts the auth setting in two stages: V7.11 to V3.0, then V3.0 to V2.3.
        /// </summary>
        public static CAuthSetting_v22 ConvertItem(v4_UserAuth.CAuthSetting source, ref CAuthSetting_v22 dest, bool IsNeedTrack)
        {
            // Null makes the first stage supply the V3.0 object; it is discarded after the second
            // stage.
            v3_UserAuth.CAuthSetting oTmpAuthSetting = null;
            // IsNeedTrack reaches only the V7.11 to V3.0 step, so any track-dependent choice is
            // made before the V2.3 mapping.
            return (V712toV35TR.CAuthSetting.ConvertItem(V23toV712DA.CAuthSetting.ConvertItem(source, ref oTmpAuthSetting, IsNeedTrack), ref dest));

        }
        public static CActiveDirectoryDomainInfo ConvertList(v4_UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // The Active Directory domain info is first made into a V3.0 object, then converted to
            // V2.3. There is no destination or flag here.
            return (V712toV35TR.CAuthSetting.ConvertList(V23toV712DA.CAuthSetting.ConvertList(source)));
        }
    }
}
