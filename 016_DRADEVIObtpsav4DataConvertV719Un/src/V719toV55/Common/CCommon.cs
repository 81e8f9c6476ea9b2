// Written from the V79toV55 copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV55.Common
{
/// <summary>
/// Static helpers for the V7.19-to-V5.5 converters; CTrack uses GetEditFlag to carry each track
/// item's edit state across.
/// </summary>
public class CCommon
{

    /// <summary>
    /// Maps each V7.19 edit flag to the V5.5 member of the same name, with one case per listed
    /// member. Any value with no case falls through to default(EEditFlag), the V5.5 enum's zero
    /// value, and does not throw.
    /// </summary>
    public static DataObjectV55.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {

        switch (objEditFlag)
        {
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError:
                return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }

        return default(DataObjectV55.Device.Common.CEnumDefine.EEditFlag);
    }

    /// <summary>
    /// Maps a V7.19 function-limit string for printing to a V5.5 one. Only an exact, case-sensitive
    /// "Off" is returned unchanged. Every other input, null included, becomes "All" when
    /// BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise, so "BlackOnly" with the
    /// option on becomes "All". oAppOption must be non-null unless source is "Off".
    /// </summary>
    public static string ConvertFunctionLimitV719toV55forPrint(string source, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
        if ("Off".Equals(source))
        {
            return "Off";
        }
        if (oAppOption.BulkFunctionConvertTrueIsColor)
        {
            return "All";
        }
        return "BlackOnly";
    }

}
}
