// Written from the V67toV79 copy of this class in DataConvertV79 (020), read as V7.27.
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V67toV727.Common
{
/// <summary>
/// Converts edit flags from the V67 data objects to the same-named members of the V727 enum.
/// </summary>
public class CCommon
{

#region GetEditFlag

    /// <summary>Enum, Collectionなど実体に保持している場合のCDtoSに利用します</summary>
    /// <param name="objEditFlag">変換するEditFlag</param>
    /// <returns>変換済みEditFlag</returns>
    /// <remarks></remarks>
    public static DataObjectV727.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV67.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {
        DataObjectV727.Device.Common.CEnumDefine.EEditFlag ReturnValue = default(DataObjectV727.Device.Common.CEnumDefine.EEditFlag);

        // Each of the seven listed source members returns its same-named destination member at
        // once, so ReturnValue is used only for unmatched input.
        switch (objEditFlag)
        {
            case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified:
                return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended:
                return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered:
                return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError:
                return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.OnError;
                break;
            case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                return DataObjectV727.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }

        // Reached only when objEditFlag matches none of the seven cases, for example an integer
        // cast to the enum that names no member. The result is then the destination enum's zero
        // value.
        return ReturnValue;

    }

#endregion


}
}
