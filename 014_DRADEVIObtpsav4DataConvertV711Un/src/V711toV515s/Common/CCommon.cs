
/*
 * Maps a V711 edit flag to the V515s edit flag of the same name, for the converters that copy edit
 * state. Seven members are matched by name, not by number, so the two enums may number them
 * differently.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV515s.Common
{
    using DataObjectV711 = DRADEVIO.bt.psa.v4.DataObjectV711;
    using DataObjectV515s = DRADEVIO.bt.psa.v4.DataObjectV515s;

    /// <summary>
    /// Maps V711 edit flags to V515s edit flags.
    /// </summary>
    public class CCommon
    {
        /// <summary>
        /// For example, V711 Deleted returns V515s Deleted; each case returns at once, so control
        /// never reaches the next case.
        /// </summary>
        public static DataObjectV515s.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV711.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {


            switch (objEditFlag)
            {
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                    return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified;
                    break;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                    return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended;
                    break;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                    return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted;
                    break;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                    return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Registered;
                    break;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                    return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                    break;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnError:
                    return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OnError;
                    break;
                case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                    return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
                break;
            }
            // This is reached only for a value outside the seven cases, such as an integer cast to
            // the V711 enum. The result is the V515s value 0, whatever member that is, if any.
            return default(DataObjectV515s.Device.Common.CEnumDefine.EEditFlag);
        }
    }
}
