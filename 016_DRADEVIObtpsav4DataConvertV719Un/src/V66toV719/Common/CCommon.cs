// Written from the V66toV77 copy of this class in DataConvertV77 (019), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V66toV719.Common
{
    /// <summary>
    /// Holds a stateless helper for turning V66 enum values into their V7.19 counterparts.
    /// </summary>
    public class CCommon
    {

        /// <summary>
        /// Maps a V66 edit flag to the V7.19 member of the same name. Each of the seven listed
        /// flags returns from its own case. Any other value matches no case and falls through to
        /// return enumEditFlag, which holds default(EEditFlag), the value of the enum's zero. For
        /// example, Deleted in gives Deleted out.
        /// </summary>
        public static DataObjectV719.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV66.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {

            DataObjectV719.Device.Common.CEnumDefine.EEditFlag enumEditFlag = default(DataObjectV719.Device.Common.CEnumDefine.EEditFlag);
            switch (objEditFlag)
            {
                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }

            return enumEditFlag;
        }

    }

}
