/*
 * Translates a V422 edit flag into the V79 edit flag of the same name; the V422 user converter
 * uses it to set the flag on each converted record.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V422toV79.Common
{
public class CCommon
{

    /// <summary>
    /// EnumèñÇÃïœä∑
    /// </summary>
    /// <param name="objEditFlag">ïœä∑å≥</param>
    /// <returns>ïœä∑êÊ</returns>
    public static DataObjectV79.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV422.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {

        // Seven flags are matched by name (Modified, Appended, Deleted, Registered, NotRegistered,
        // OnError and OnErrorDuplicate), and each returns its V79 counterpart at once.
        switch (objEditFlag)
        {
            case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified:
                return DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended:
                return DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered:
                return DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                return DataObjectV79.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError:
                return DataObjectV79.Device.Common.CEnumDefine.EEditFlag.OnError;
                break;
            case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                return DataObjectV79.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }
        // Any V422 value outside those seven falls through to the V79 enum's zero value, so an
        // unknown flag raises no error.
        return default(DataObjectV79.Device.Common.CEnumDefine.EEditFlag);
    }
}
}
