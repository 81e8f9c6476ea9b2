
/*
 * Translates edit flags from the V70 enum to the V711 enum by matching member names, for use by
 * the V70 to V711 converters such as CTrack.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V70toV711.Common
{
    using DataObjectV70 = DRADEVIO.bt.psa.v4.DataObjectV70;
    using DataObjectV711 = DRADEVIO.bt.psa.v4.DataObjectV711;

    /// <summary>
    /// Shared helpers for V70 to V711 conversion.
    /// </summary>
    public class CCommon
    {

        /// <summary>
        /// Maps each V70 edit flag to the V711 flag of the same name. A value matching none of the
        /// seven cases is returned as the V711 enum's zero value.
        /// </summary>
        public static DataObjectV711.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV70.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            DataObjectV711.Device.Common.CEnumDefine.EEditFlag EditFlagV72 = default(DataObjectV711.Device.Common.CEnumDefine.EEditFlag);
            // Each matched case returns at once, so the default value declared before the switch
            // is used only by the final return.
            switch (objEditFlag)
            {
                case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            // For example, V70 Registered returns V711 Registered, while an integer cast to the
            // V70 type that names none of the seven members ends here.
            return EditFlagV72;
        }
    }
}
