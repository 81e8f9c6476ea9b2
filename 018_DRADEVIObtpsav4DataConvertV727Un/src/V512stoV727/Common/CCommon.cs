// Written from the V512stoV79 copy of this class in DataConvertV79 (020), read as V7.27.
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V512stoV727.Common
{
    /// <summary>
    /// Holds the EditFlag mapping that CTrack and CUser apply to every converted item.
    /// </summary>
    public class CCommon
    {

        /// <summary>
        /// EditFlagの変換処理
        /// </summary>
        /// <param name="objEditFlag">変換前EditFlag</param>
        /// <returns>変換後EditFlag</returns>
        public static DataObjectV727.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV512s.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Starts as the zero value of the V727 enum. It is returned only when objEditFlag
            // matches none of the seven cases below.
            DataObjectV727.Device.Common.CEnumDefine.EEditFlag objReturn = new DataObjectV727.Device.Common.CEnumDefine.EEditFlag();

            // Each V512s member maps to the V727 member with the same name. The switch matches
            // members by name, so it does not depend on the two enums having the same numeric
            // values.
            switch ((objEditFlag))
            {
                case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }

            // Reached only for an input outside the seven named members, such as a value cast from
            // an integer.
            return objReturn;
        }

    }
}
