using DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common;
using static DRADEVIO.bt.psa.v4.DataObjectV722.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V20toV722.Common
{
    /// <summary>
    /// Conort common ( v2.0 -> v7.22 )
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// Edit flag conveter
        /// </summary>
        /// <param name="objEditFlag">v2.0 Edit flag</param>
        /// <returns>v7.22 Edit flag</returns>
        public static EEditFlag GetEditFlag(DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // objEditFlag is not read. Every v2.0 value maps to Modified.
            return EEditFlag.Modified;
        }
    }
}
