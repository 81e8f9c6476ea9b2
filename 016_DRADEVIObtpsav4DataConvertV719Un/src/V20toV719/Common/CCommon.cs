/*
 * Maps Ver2.0 common values to their Ver7.19 counterparts.
 */
using DRADEVIO.bt.psa.v2.DataObject;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV719.Common;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common;
using DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V20toV719.Common
{
    /// <summary>
    /// Common unity to unity convert
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// Ignores objEditFlag and returns Modified for every input, whatever the Ver2.0 flag was.
        /// </summary>
        public static CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            return CEnumDefine.EEditFlag.Modified;
        }
    }
}
