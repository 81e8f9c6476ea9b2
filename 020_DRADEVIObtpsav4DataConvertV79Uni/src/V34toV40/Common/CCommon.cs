using V34Common = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common;
using V40Common = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V34toV40.Common
{
    /// <summary>
    /// Common conversion of V3.4 to V4.0 (as DataConvertV69 holds it).
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// Maps each edit flag by name; a value not listed yields the V40 enum's default (zero) value.
        /// </summary>
        public static V40Common.CEnumDefine.EEditFlag GetEditFlag(V34Common.CEnumDefine.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case V34Common.CEnumDefine.EEditFlag.Modified: return V40Common.CEnumDefine.EEditFlag.Modified;
                case V34Common.CEnumDefine.EEditFlag.Appended: return V40Common.CEnumDefine.EEditFlag.Appended;
                case V34Common.CEnumDefine.EEditFlag.Deleted: return V40Common.CEnumDefine.EEditFlag.Deleted;
                case V34Common.CEnumDefine.EEditFlag.Registered: return V40Common.CEnumDefine.EEditFlag.Registered;
                case V34Common.CEnumDefine.EEditFlag.NotRegistered: return V40Common.CEnumDefine.EEditFlag.NotRegistered;
                case V34Common.CEnumDefine.EEditFlag.OnError: return V40Common.CEnumDefine.EEditFlag.OnError;
                case V34Common.CEnumDefine.EEditFlag.OnErrorDuplicate: return V40Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            }
            return default(V40Common.CEnumDefine.EEditFlag);
        }
    }
}
