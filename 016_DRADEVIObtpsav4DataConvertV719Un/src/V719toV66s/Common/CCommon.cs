// Written from the V79toV66s copy of this class in DataConvertV79 (020), read as V7.19.



namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV66s.Common
{
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common;
    using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV66s;
    using DRADEVIO.bt.psa.v4.DataObjectV719;
    using DRADEVIO.bt.psa.v4.DataObjectV66s;

/// <summary>
/// Static helpers used when converting V719 data to V66s: one maps edit flags between the two enum
/// types, and one picks the V66s print-colour setting from a V719 function-limit string and an
/// application option.
/// </summary>
public class CCommon
{

    /// <summary>
    /// Maps each of the seven listed V719 edit flags to the V66s member of the same name by
    /// returning from its case. Any other value falls out of the switch and returns the V66s enum's
    /// default zero value.
    /// </summary>
    public static DataObjectV66s.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {
        // This default is the result only for a flag matching none of the cases.
        DataObjectV66s.Device.Common.CEnumDefine.EEditFlag EditFlag = default(DataObjectV66s.Device.Common.CEnumDefine.EEditFlag);

        switch (objEditFlag)
        {
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError:
                return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.OnError;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }

        return EditFlag;
    }

    /// <summary>
    /// The comparison is an exact, case-sensitive match on "Off", and a null source simply fails
    /// it. Any other value, including null, empty or "on", yields a colour setting, so oAppOption
    /// must be non-null in that case. Example: source "On" with BulkFunctionConvertTrueIsColor
    /// false gives "BlackOnly".
    /// </summary>
    public static string ConvertFunctionLimitV719toV66sforPrint(string source, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
        string strPrintColor = default(string);

        if ("Off".Equals(source))
        {

            strPrintColor = "Off";
        }
        else
        {
            // The option alone decides between full colour ("All") and black only for every
            // non-"Off" source.
            if (oAppOption.BulkFunctionConvertTrueIsColor)
            {
                strPrintColor = "All";
            }
            else
            {
                strPrintColor = "BlackOnly";
            }
        }

        return strPrintColor;
    }
}
}
