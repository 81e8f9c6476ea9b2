// Written from the V79toV52 copy of this class in DataConvertV79 (020), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV52.Common
{
    using DRADEVIO.bt.psa.v4;

/// <summary>
/// Static helpers shared by the V7.19-to-V5.2 user and track converters: an edit-flag mapping and a
/// mapping for the print and copy function-limit values.
/// </summary>
public class CCommon
{

    /// <summary>
    /// Maps each V7.19 edit flag to the V5.2 member of the same name. Each of the seven named cases
    /// returns directly, so a value outside them falls through to the default result below.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {

        DataObjectV52.Device.Common.CEnumDefine.EEditFlag objEditFlagResult = default(DataObjectV52.Device.Common.CEnumDefine.EEditFlag);


        switch (objEditFlag)
        {
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError:
                return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnError;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }

        // Reached only for a flag that no case names; it returns default, the zero value of the
        // V5.2 enum.
        return objEditFlagResult;

    }

    /// <summary>
    /// Maps a V7.19 function-limit string to a V5.2 one. "Off" is kept. Any other value, including
    /// null or an unknown string, becomes "All" when BulkFunctionConvertTrueIsColor is set and
    /// "BlackOnly" otherwise, so the source value itself is not carried over. Example: "BlackOnly"
    /// with the option set yields "All".
    /// </summary>
    public static string ConvertFunctionLimitV719toV52forPrint(string source, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {

        // "Off".Equals(source) is false for null, so a null source goes to the option branch
        // rather than throwing there. That branch reads oAppOption.
        if ("Off".Equals(source))
        {
            return "Off";
        }
        else
        {
            if (oAppOption.BulkFunctionConvertTrueIsColor)
            {
                return "All";
            }
            else
            {
                return "BlackOnly";
            }
        }

    }

}

}
