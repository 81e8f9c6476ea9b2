// Written from the V64toV77 copy of this class in DataConvertV77 (019), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V64toV719.Common
{
    public class CCommon
    {

        /// <summary>
        /// Maps each V64 edit flag to the V719 member of the same name. A value with no Case leaves
        /// result unassigned, so it returns the V719 enum's zero value. A flag added to the V64 enum
        /// needs its own Case here.
        /// </summary>
        public static DataObjectV719.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV64.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            DataObjectV719.Device.Common.CEnumDefine.EEditFlag result = default(DataObjectV719.Device.Common.CEnumDefine.EEditFlag);

            switch (objEditFlag)
            {
                case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            return result;
        }

    }

}
