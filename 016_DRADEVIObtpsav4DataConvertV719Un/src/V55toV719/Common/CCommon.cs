// Written from the V55toV79 copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V55toV719.Common
{
    using static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine;

    public class CCommon
    {

        /// <summary>
        /// Maps each named V55 edit flag to the V719 member of the same name. Matching is by member
        /// name, so the numeric values of the two enums need not agree.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Fallback for any source value without a case below, such as a number cast to the
            // enum: the V719 enum's default, its zero value.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag EEditFlag = default(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag);
            switch (objEditFlag)
            {
                // EEditFlag.Modified here binds to the V719 enum member, not to the local
                // variable, because the local's type and name are the same and using static makes
                // the bare type name visible.
                case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return EEditFlag.Modified;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return EEditFlag.Appended;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return EEditFlag.Deleted;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return EEditFlag.Registered;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return EEditFlag.NotRegistered;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return EEditFlag.OnError;
                    break;
                case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return EEditFlag.OnErrorDuplicate;
                break;
            }
            // Reached only when no case matched.
            return EEditFlag;
        }

    }
}
