/*
 * Maps V40 edit flags to V32 edit flags by matching member names, with no other conversion.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V40toV32.Common
{
    using V32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device;
    using V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device;

    /// <summary>
    /// V40:V3.2 共通データ
    /// </summary>
    public class CCommon
    {
        public static V32.Common.CEnumDefine.EEditFlag GetEditFlag(V40.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Registered, Modified, Deleted and Appended each map to the V32 member of the same
            // name.
            switch (objEditFlag)
            {
                case V40.Common.CEnumDefine.EEditFlag.Registered:
                    return V32.Common.CEnumDefine.EEditFlag.Registered;
                case V40.Common.CEnumDefine.EEditFlag.Modified:
                    return V32.Common.CEnumDefine.EEditFlag.Modified;
                case V40.Common.CEnumDefine.EEditFlag.Deleted:
                    return V32.Common.CEnumDefine.EEditFlag.Deleted;
                case V40.Common.CEnumDefine.EEditFlag.Appended:
                    return V32.Common.CEnumDefine.EEditFlag.Appended;
                // Any other value, such as an integer cast to the enum that matches no named
                // member, is treated as Deleted.
                default:
                    return V32.Common.CEnumDefine.EEditFlag.Deleted;
            }
        }
    }
}
