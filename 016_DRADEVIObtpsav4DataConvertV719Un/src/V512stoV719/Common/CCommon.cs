// Written from the V512stoV79 copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V512stoV719.Common
{
    /// <summary>
    /// Shared helpers for the V512s to V719 conversion. CTrack reaches GetEditFlag through a using
    /// static directive, and CUser calls it by its full name.
    /// </summary>
    public class CCommon
    {

        /// <summary>
        /// EditFlagの変換処理
        /// </summary>
        /// <param name="objEditFlag">変換前EditFlag</param>
        /// <returns>変換後EditFlag</returns>
        public static DataObjectV719.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV512s.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Using new on an enum type yields its zero value. That value is returned for any
            // source flag that matches none of the seven cases.
            DataObjectV719.Device.Common.CEnumDefine.EEditFlag objReturn = new DataObjectV719.Device.Common.CEnumDefine.EEditFlag();

            switch ((objEditFlag))
            {
                case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }

            return objReturn;
        }

    }
}
