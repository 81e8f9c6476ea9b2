
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V611toV711.Common
{
    using DRADEVIO.bt.psa.v4.DataObjectV611.Device;
    using DRADEVIO.bt.psa.v4.DataObjectV711.Device;


    /// <summary>
    /// Shared helpers for values common to the V611 and V711 data.
    /// </summary>
    public class CCommon
    {

        /// <summary>
        /// Get CommonDefine.EditFlag
        /// </summary>
        /// <param name="objEditFlag"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public static DataObjectV711.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV611.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            // Values are matched by member name, not by number, so reordering either enum does not
            // change the mapping. A source value with no Case leaves this at the V711 enum's
            // default, which is its zero-valued member.
            DataObjectV711.Device.Common.CEnumDefine.EEditFlag iReturn = default(DataObjectV711.Device.Common.CEnumDefine.EEditFlag);
            DataObjectV611.Device.Common.CEnumDefine.EEditFlag eEditFlag = objEditFlag;
            switch (eEditFlag)
            {
                case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }

            return iReturn;
        }
    }
}
