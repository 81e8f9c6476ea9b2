/*
 * Holds a shared helper that turns an edit-state value from the V79 data objects into the V511s
 * member of the same name, one switch case per member. CTrack calls it when copying each track
 * entry's EditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV511s.Common
{
/// <summary>
/// Has no state, only static members. CTrack imports it with a using static directive, so
/// GetEditFlag is called there without the class name.
/// </summary>
public class CCommon
{
    /// <summary>
    /// Maps the edit flag member for member by name between the two formats.
    /// </summary>
    public static DataObjectV511s.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV79.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {
        DataObjectV511s.Device.Common.CEnumDefine.EEditFlag editFlag = default(DataObjectV511s.Device.Common.CEnumDefine.EEditFlag);
        // Each case returns at once, so the mapping pairs members by name, not by numeric value. A
        // member added to the source enum without a case here falls through to the default.
        switch (objEditFlag)
        {
            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.OnError:
                return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnError;
                break;
            case DataObjectV79.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }
        // A value outside the seven cases leaves editFlag unassigned, so the enum's zero value is
        // returned.
        return editFlag;
    }
}
}
