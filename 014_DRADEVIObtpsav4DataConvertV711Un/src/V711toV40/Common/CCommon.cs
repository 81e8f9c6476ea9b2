/*
 * Translates an edit flag from the V711 enum into the V40 enum, one member at a time. The track
 * converter calls it when copying an item's edit state, because the two versions use separate enum
 * types.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV40.Common
{
/// <summary>
/// Has only a static method and keeps no state, so it is called through the class name and needs no
/// instance.
/// </summary>
public class CCommon
{

    //'------------------------------------------------------------------------
    //'                  EEditFlagをV40に変換
    //'------------------------------------------------------------------------
    public static DataObjectV40.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV711.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {
        // Members are matched by name rather than number, so different enum numbering between the
        // two versions does not matter.
        DataObjectV40.Device.Common.CEnumDefine.EEditFlag intEditFlag = default(DataObjectV40.Device.Common.CEnumDefine.EEditFlag);
        // A value with no case here returns the V40 enum's zero value. A new V711 member needs its
        // own case.
        switch (objEditFlag)
        {
            // Each case returns at once, so the final return runs only when the value has no case
            // here.
            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnError:
                return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError;
                break;
            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }
        // intEditFlag is never reassigned, so every unmatched input, including a number with no
        // named V711 member, gives this same result.
        return intEditFlag;
    }

}
}
