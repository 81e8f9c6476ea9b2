// Written from the V51toV79 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V51toV719.Common
{
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

public class CCommon
{
    /// <summary>
    /// Maps each of the seven listed V51 edit flags to the V719 member with the same name and
    /// returns it directly from the switch.
    /// </summary>
    public static DataObjectV719.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV51.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {
        // Returned only when objEditFlag matches none of the cases, so an unlisted or out-of-range
        // V51 value becomes the zero value of the V719 enum.
        DataObjectV719.Device.Common.CEnumDefine.EEditFlag newEditFlag = default(DataObjectV719.Device.Common.CEnumDefine.EEditFlag);

        switch (objEditFlag)
        {
            case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified:
                return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended:
                return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered:
                return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError:
                return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError;
                break;
            case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                return DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }

        return newEditFlag;
    }

    /// <summary>
    /// [モノクロ]プリント機能制限の変換
    /// </summary>
    /// <returns></returns>
    /// <remarks></remarks>
    public static string ConvertFunctionLimitForMonochrom(string source)
    {
        // A null source gives an empty string, which is not the "Off" returned for unknown values
        // below.
        if (source == null) { return ""; }
        // All and Off pass through unchanged, BlackOnly is widened to All, and every other string
        // maps to Off. For example, "BlackOnly" gives "All", while "" or "Color" gives "Off".
        // Matching is case-sensitive, so "all" also gives "Off".
        switch (source)
        {
            case "All":
                return source;
                break;
            case "BlackOnly":
                return "All";
                break;
            case "Off":
                return source;
                break;
            default:
                return "Off";
            break;
        }
    }

}
}
