namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V40toV32.Common
{
    using V32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device;
    using V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device;

    /// <summary>
    /// V40:V3.2 共通データ
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// Maps each V40 edit flag to the V3.2 flag of the same name, one to one.
        /// </summary>
        public static V32.Common.CEnumDefine.EEditFlag GetEditFlag(V40.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            switch (objEditFlag)
            {
                case V40.Common.CEnumDefine.EEditFlag.NonSelect:
                    return V32.Common.CEnumDefine.EEditFlag.NonSelect;
                case V40.Common.CEnumDefine.EEditFlag.Lock:
                    return V32.Common.CEnumDefine.EEditFlag.Lock;
                case V40.Common.CEnumDefine.EEditFlag.Edit:
                    return V32.Common.CEnumDefine.EEditFlag.Edit;
                case V40.Common.CEnumDefine.EEditFlag.Delete:
                    return V32.Common.CEnumDefine.EEditFlag.Delete;
                case V40.Common.CEnumDefine.EEditFlag.DeleteAndEdit:
                    return V32.Common.CEnumDefine.EEditFlag.DeleteAndEdit;
                case V40.Common.CEnumDefine.EEditFlag.Add:
                    return V32.Common.CEnumDefine.EEditFlag.Add;
                case V40.Common.CEnumDefine.EEditFlag.AddAndEdit:
                    return V32.Common.CEnumDefine.EEditFlag.AddAndEdit;
                // Any value not listed above, including an out-of-range cast integer, becomes
                // Delete rather than raising an error.
                default:
                    return V32.Common.CEnumDefine.EEditFlag.Delete;
            }
        }
    }
}
