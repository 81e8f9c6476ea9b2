/*
 * Converts V23 user-authentication settings and Active Directory domain info to V79 by chaining
 * two existing converters, V23 to V30 and then V30 to V79. No field mapping happens here; each
 * method only hands the intermediate V30 object from one step to the next.
 */
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V23toV79.UserAuth
{
    public class CAuthSetting
    {
        /// <summary>
        /// 設定初期化
        /// </summary>
        /// <param name="IsMonochrom">モノクロ機判定</param>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting source,
            ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting dest, bool IsMonochrom)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting source3 = null;
            // source3 starts null and is passed by ref, but the returned V30 object, not source3,
            // feeds the next step. IsMonochrom is used only in that second step.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting tmpData = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, ref source3);

            return DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.UserAuth.CAuthSetting.ConvertItem(tmpData, ref dest, IsMonochrom);
        }

        public static CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref CActiveDirectoryDomainInfo dest)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source3 = null;
            // The return value overwrites source3, so the intermediate used next is exactly what
            // the V23-to-V30 call returns.
            source3 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, ref source3);

            return DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.UserAuth.CAuthSetting.ConvertList(source3, ref dest);
        }

    }
}
