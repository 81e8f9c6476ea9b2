// Written from the V70toV77 copy of this class in DataConvertV77 (019), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V70toV719.Common
{
    using DataObjectV70 = DRADEVIO.bt.psa.v4.DataObjectV70;
    using DataObjectV719 = DRADEVIO.bt.psa.v4.DataObjectV719;

    /// <summary>
    /// Maps an edit flag from the V70 data objects to the V7.19 enum member of the same name, one
    /// switch case per member, with the V7.19 zero value for anything else.
    /// </summary>
    public class CCommon
    {

        public static DataObjectV719.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV70.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Holds the fallback for values outside the seven cases. This is the enum's default,
            // its zero value, and it is returned unchanged at the end.
            DataObjectV719.Device.Common.CEnumDefine.EEditFlag EditFlagV72 = default(DataObjectV719.Device.Common.CEnumDefine.EEditFlag);
            switch (objEditFlag)
            {
                case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            // Example: a V70 value outside the listed members, such as an arbitrary number cast to
            // the enum, falls out of the switch and yields the V7.19 zero value instead of an
            // error.
            return EditFlagV72;
        }
    }
}
