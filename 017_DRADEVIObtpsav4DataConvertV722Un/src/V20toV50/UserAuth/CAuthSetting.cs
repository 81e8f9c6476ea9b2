using System;

using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V20toV50.UserAuth
{
    /// <summary>
    /// Authentication setting convert class
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// Convernt CAuthSetting v2.0 to v5.0
        /// </summary>
        /// <param name="source">source object( CAuthSetting v2.0 )</param>
        /// <param name="dest">destinate object( CAuthSetting v5.0 )</param>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting dest)
        {
            // This class targets v5.0, not v7.22. The v2.3 and v3.0 intermediate settings stay in
            // these locals.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting destV23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting destV30 = null;

            // Converts v2.0 to v2.3 to v3.0 to v5.0 in that order. Only dest reaches the caller.
            return V30toV50.UserAuth.CAuthSetting.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, ref destV23), ref destV30), ref dest);
        }

        /// <summary>
        /// Convert CActiveDirectoryDomainInfo v2.0 to v5.0
        /// </summary>
        /// <param name="source">source object( CActiveDirectoryDomainInfo v2.0 )</param>
        /// <param name="dest">destinate object( CActiveDirectoryDomainInfo v5.0 )</param>
        public static CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref CActiveDirectoryDomainInfo dest)
        {
            // The intermediate domain entries are kept local, so the caller sees only the v5.0
            // dest.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo destV23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo destV30 = null;

            // Same three-step order as ConvertItem, one domain entry at a time.
            return V30toV50.UserAuth.CAuthSetting.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, ref destV23), ref destV30), ref dest);
        }
    }
}
