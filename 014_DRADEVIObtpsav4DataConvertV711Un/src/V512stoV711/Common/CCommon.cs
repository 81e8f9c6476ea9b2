
/*
 * Translates an edit-state flag from the V512s device data model into the V711 model. It does this
 * through one static method that holds no state, so it can be called at any time and in any order.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V512stoV711.Common
{
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;

    public class CCommon
    {

        /// <summary>
        /// Maps each V512s edit flag to the V711 member of the same name. A value outside the listed
        /// cases leaves editFlag unassigned, so the result is the enum's default, whose underlying
        /// value is zero.
        /// </summary>
        public static CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Only the final return yields this value, and no exception is raised for an unmatched
            // input. If a V711 member has underlying value zero, an unmapped source value
            // therefore looks the same as that member.
            CEnumDefine.EEditFlag editFlag = default(CEnumDefine.EEditFlag);
            // Matching is done by V512s member and the result is a named V711 member, so the two
            // enums may number their members differently.
            switch (objEditFlag)
            {
                case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return CEnumDefine.EEditFlag.Modified;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return CEnumDefine.EEditFlag.Appended;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return CEnumDefine.EEditFlag.Deleted;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return CEnumDefine.EEditFlag.Registered;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return CEnumDefine.EEditFlag.OnError;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            return editFlag;
        }
    }
}
