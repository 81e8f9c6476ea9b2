/*
 * Maps a V70 edit flag onto the V79 edit flag of the same name, for use while converting V70
 * objects to the V79 model.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V70toV79.Common
{
    using DRADEVIO.bt.psa.v4.DataObjectV79;
    using Device = DRADEVIO.bt.psa.v4.DataObjectV79.Device;

/// <summary>
/// Shared helpers for the V70 to V74 conversion.
/// </summary>
public class CCommon
{
    /// <summary>
    /// EEditFlag変換
    /// </summary>
    /// <param name="objEditFlag">入力値</param>
    /// <returns></returns>
    /// <remarks></remarks>
    public static Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV70.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {
        // Ret is never assigned after this line, so it only serves as the fallback result, the
        // zero value of the V79 enum.
        Device.Common.CEnumDefine.EEditFlag Ret = default(Device.Common.CEnumDefine.EEditFlag);
        // Each of the seven listed V70 flags returns the V79 member with the same name, so
        // Modified stays Modified and Deleted stays Deleted.
        switch (objEditFlag)
        {
            case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified:
                return Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended:
                return Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered:
                return Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                return Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnError:
                return Device.Common.CEnumDefine.EEditFlag.OnError;
                break;
            case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                return Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }

        // This is reached only for a V70 value outside the seven cases, such as an undefined
        // number cast to the enum, and it yields the zero value.
        return Ret;
    }

}
}
