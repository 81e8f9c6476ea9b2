// Written from the V79toV511s copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV511s.Common
{
/// <summary>
/// Holds static helpers that turn V7.19 values into their V5.11s counterparts. CTrack imports them
/// through a using static directive.
/// </summary>
public class CCommon
{
    /// <summary>
    /// Maps each of the seven V7.19 edit flags to the V5.11s member with the same name. ConvertItem
    /// uses it to set the edit flag of each converted track.
    /// </summary>
    public static DataObjectV511s.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {
        // Returned only when no case matches. It is the zero value of the V5.11s enum.
        DataObjectV511s.Device.Common.CEnumDefine.EEditFlag editFlag = default(DataObjectV511s.Device.Common.CEnumDefine.EEditFlag);
        switch (objEditFlag)
        {
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError:
                return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnError;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }
        // Reached only for a source flag outside the seven cases handled above.
        return editFlag;
    }
}
}
