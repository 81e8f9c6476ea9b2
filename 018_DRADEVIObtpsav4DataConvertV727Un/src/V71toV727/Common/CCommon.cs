// Written from the V71toV79 copy of this class in DataConvertV79 (020), read as V7.27.
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V71toV727.Common
{
/// <summary>
/// Holds the helper that the track and user item converters use to carry each item's edit flag from
/// the V71 enum to the V727 enum.
/// </summary>
public class CCommon
{

#region EditFlag取得処理
    /// <summary>
    /// EditFlagChange
    /// </summary>
    public static DataObjectV727.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV71.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {

        // Each of the five V71 edit flags maps to the V727 member with the same name. For example,
        // V71 Deleted becomes V727 Deleted, and V71 NotRegistered becomes V727 NotRegistered.
        switch (objEditFlag)
        {
            case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended:
                return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified:
                return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered:
                return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
        }

        // A V71 value that matches none of the five cases falls through to here and becomes
        // default(EEditFlag), the V727 value whose underlying number is zero.
        return default(DataObjectV727.Device.Common.CEnumDefine.EEditFlag);
    }
#endregion

}
}
