
/*
 * Translates edit flags from the V711 enum to the V42 enum. CAbbr, CGroupAbbr and CProgramKey each
 * call GetEditFlag as the last step of converting an item, so every converted item carries the
 * translated flag rather than a copied one.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV42.Common
{
    using static DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine;
    using static DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine;

    /// <summary>
    /// Has no state, and its only member is static, so callers use it without creating an instance.
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// Maps each member by name, so the two enums need not share numeric values. Any value
        /// outside these seven cases reaches the end without a Return and yields the default zero
        /// value of the older enum.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Seven V711 members each return the V42 member of the same name. Only a value that
            // matches none of them reaches the code after the switch.
            switch (objEditFlag)
            {
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            // Sits after the switch so every path returns a value. A caller cannot tell this
            // fallback apart from a real translation to the V42 member whose value is zero.
            return default(DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag);
        }
    }
}
