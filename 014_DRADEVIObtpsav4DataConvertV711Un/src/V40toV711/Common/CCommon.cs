/*
 * Provides the shared helpers for V40 to V711 conversion: GetEditFlag translates an edit flag
 * between the two versions' enums, and ChengeBoolean turns a string flag into a Boolean.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V40toV711.Common
{
public class CCommon
{
    /// <summary>
    /// Maps each V40 edit state to the V711 member of the same name. A value outside the listed
    /// cases leaves enmEditFlag unset, so the V711 enum's zero value is returned.
    /// </summary>
    public static DataObjectV711.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV40.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {
        DataObjectV711.Device.Common.CEnumDefine.EEditFlag enmEditFlag = default(DataObjectV711.Device.Common.CEnumDefine.EEditFlag);
        // Matching is by member name, so the numeric values of the two enums need not line up; for
        // example, V40 OnErrorDuplicate yields V711 OnErrorDuplicate.
        switch ((objEditFlag))
        {
            case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified:
                return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended:
                return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered:
                return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError:
                return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnError;
                break;
            case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                return DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }
        return enmEditFlag;
    }
    /// <summary>
    /// An empty string gives false; any other value goes to Convert.ToBoolean, which accepts "true"
    /// or "false" in any case, returns false for null and throws FormatException for other text
    /// such as "1".
    /// </summary>
    public static bool ChengeBoolean(string strParam)
    {
        if (strParam == "")
        {
            return false;
        }
        else
        {
            return System.Convert.ToBoolean(strParam);
        }
    }
}
}
