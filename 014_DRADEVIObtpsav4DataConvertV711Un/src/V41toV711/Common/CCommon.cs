
/*
 * Translates a V41 edit flag into the V711 enum member by member, so a V41 member without a case
 * here falls through to the default result rather than raising an error.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V41toV711.Common
{
    using ObjV41 = DRADEVIO.bt.psa.v4.DataObjectV41;
    using V711 = DRADEVIO.bt.psa.v4.DataObjectV711;

    public class CCommon
    {
        /// <summary>
        /// Maps each V41 edit flag to the V711 member of the same name. A value outside the listed
        /// cases matches no branch, and since EditFlag is never assigned it returns the enum's zero
        /// value.
        /// </summary>
        public static V711.Device.Common.CEnumDefine.EEditFlag GetEditFlag(ObjV41.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            V711.Device.Common.CEnumDefine.EEditFlag EditFlag = default(V711.Device.Common.CEnumDefine.EEditFlag);

            // The cast is to the parameter's own type and leaves the value unchanged.
            switch (((ObjV41.Device.Common.CEnumDefine.EEditFlag)(objEditFlag)))
            {
                // Cases match on the V41 constants' underlying values, while each result is picked
                // by name, so the two enums may number their members differently without breaking
                // the mapping.
                case ObjV41.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return V711.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case ObjV41.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return V711.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case ObjV41.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return V711.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case ObjV41.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return V711.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case ObjV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return V711.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case ObjV41.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return V711.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case ObjV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return V711.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }

            // Reached only when objEditFlag matches none of the seven cases, which includes
            // integers cast to the enum outside its defined members.
            return EditFlag;
        }

    }
}
