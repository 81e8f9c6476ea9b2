/*
 * Converts Ver2.0 user-authentication settings and Active Directory domain entries to the Ver5.0
 * model. It chains three existing converters, V2.0→V2.3, V2.3→V3.0 and V3.0→V5.0, with each output
 * feeding the next. Each method keeps two null locals as the ref destinations of the intermediate
 * steps, and only the caller's dest reaches the final step.
 */
using System;

using DRADEVIO.bt.psa.v2.DataObject;
using DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth;
using DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Common;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV50.UserAuth;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV50.Common;

using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;
using V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V20toV50.UserAuth
{
    [CLSCompliant(false)]
    public class CAuthSetting
    {

        /// <summary>
        /// Returns the result of the V3.0→V5.0 step. Because dest is passed by ref into that step,
        /// anything it assigns to dest is also visible to the caller.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting dest)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting v23Setting = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting v30Setting = null;
            // The two null locals are passed by ref to the first two steps, so those steps write
            // into them rather than into anything the caller holds.
            return V30toV50.UserAuth.CAuthSetting.ConvertItem(V23toV30.UserAuth.CAuthSetting.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, ref v23Setting), ref v30Setting), ref dest);
        }

        /// <summary>
        /// Uses the same three-step chain as ConvertItem, applied to a single Active Directory
        /// domain entry instead of a whole authentication setting.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo v23Domain = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo v30Domain = null;
            // The order matches ConvertItem: V2.0→V2.3 first, then V2.3→V3.0, and the caller's
            // dest is touched only by V3.0→V5.0.
            return V30toV50.UserAuth.CAuthSetting.ConvertList(V23toV30.UserAuth.CAuthSetting.ConvertList(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, ref v23Domain), ref v30Domain), ref dest);

        }
    }
}
