// Written from the V53toV79 copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V53toV719.Common
{
/// <summary>
/// Shared helper for the V53 to V719 converters: the group, program key, track and user converters
/// call GetEditFlag once per item, after the item's other fields are copied.
/// </summary>
public class CCommon
{

#region IsEditFlag
    /// <summary>
    /// Convert Data from V53 to V74
    /// </summary>
    /// <param name="objEditFlag"></param>
    /// <remarks></remarks>
    public static DataObjectV719.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV53.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {
        // Fallback result, the default (zero) value of the V719 enum, which the method returns for
        // any source flag that the switch does not list.
        DataObjectV719.Device.Common.CEnumDefine.EEditFlag objFlag = default(DataObjectV719.Device.Common.CEnumDefine.EEditFlag);
        // The mapping goes by member name, not by numeric value: each of the seven listed V53
        // flags returns the V719 flag of the same name, so the result does not depend on the two
        // enums sharing underlying numbers.
        switch (objEditFlag)
        {
            case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified:
                return DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended:
                return DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered:
                return DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                return DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError:
                return DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError;
                break;
            case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                return DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }
        // Reached only for a value outside the seven cases, such as a number cast to the V53 enum
        // that names no listed member.
        return objFlag;
    }
#endregion
}
}
