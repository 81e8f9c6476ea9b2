/*
 * Forwards the V40-to-V32 authentication-setting conversions unchanged to the same-named
 * CAuthSetting in the DataConvertV40 V40toV32 UserAuth namespace, so callers in this namespace get
 * the same results as callers of that class.
 */
using DataObjectV32Device = DRADEVIO.bt.psa.v3.DataObjectV32.Device;
using DataObjectV40Device = DRADEVIO.bt.psa.v4.DataObjectV40.Device;

using DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth;
using DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter;

using V40 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32;


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V40toV32.UserAuth
{
    public class CAuthSetting
    {
        public static DataObjectV32Device.UserAuth.CAuthSetting ConvertItem( DataObjectV40Device.UserAuth.CAuthSetting source,
            ref DataObjectV32Device.UserAuth.CAuthSetting dest)
        {
            // dest is passed on by ref, so any object the callee creates or assigns to it also
            // reaches this method's caller.
            return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.UserAuth.CAuthSetting.ConvertItem(source,ref dest);
        }


        public static DataObjectV32Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(
           DataObjectV40Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // The V40 alias reaches the other CAuthSetting; the bare class name would mean this
            // class.
            return V40.UserAuth.CAuthSetting.ConvertList(source);
        }
    }
}
