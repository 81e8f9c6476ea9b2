namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V50toV711.Common
{
/// <summary>
/// Contains common method for convert
/// </summary>
/// <remarks></remarks>
public class CCommon
{

    /// <summary>
    /// Get a V711 edit flag
    /// </summary>
    /// <param name="objEditFlag">edit flag from version 50</param>
    /// <returns>V711 edit flag</returns>
    /// <remarks></remarks>
    public static DataObjectV711.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV50.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {
        DataObjectV711.Device.Common.CEnumDefine.EEditFlag r = default(DataObjectV711.Device.Common.CEnumDefine.EEditFlag);

        // Values are matched by name, so the two enums may number their members differently. A
        // value not listed here leaves r at its default, the V711 member whose underlying value is
        // 0.
        switch (objEditFlag)
        {
            case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted:
                r = DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered:
                r = DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                r = DataObjectV711.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended:
                r = DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
        }

        return r;
    }

}
}
