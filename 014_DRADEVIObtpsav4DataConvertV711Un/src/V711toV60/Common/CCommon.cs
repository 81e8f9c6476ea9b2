
/*
 * Maps V711 values to their V60 counterparts. GetEditFlag converts the edit flag by a numeric
 * cast. ConvertFunctionLimitV711toV60forPrint reduces a print color-mode setting to "Off", "All"
 * or "BlackOnly" using an application option. Neither method keeps state.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV60.Common
{
    using DRADEVIO.bt.psa.v4.DataObjectV711;
    using OLD = DRADEVIO.bt.psa.v4.DataObjectV60;

public class CCommon
{

    /// <summary>
    /// The V711 value is cast by its underlying number, so each listed member must have the same
    /// numeric value in both enums. A value not listed falls through and returns the V60 enum's
    /// default, zero.
    /// </summary>
    public static OLD.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV711.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {
        switch (objEditFlag)
        {
            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                return ((OLD.Device.Common.CEnumDefine.EEditFlag)(DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended));
                break;
            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return ((OLD.Device.Common.CEnumDefine.EEditFlag)(DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted));
                break;
            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                return ((OLD.Device.Common.CEnumDefine.EEditFlag)(DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified));
                break;
            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                return ((OLD.Device.Common.CEnumDefine.EEditFlag)(DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered));
                break;
        }
        return default(OLD.Device.Common.CEnumDefine.EEditFlag);
    }

    /// --------------------------------------------------------------------------------------------------
    /// <summary>
    ///   FunctionLimitPrint.ColorMode ver6.9⇒Ver.6.0 変換処理
    /// </summary>
    /// --------------------------------------------------------------------------------------------------
    public static string ConvertFunctionLimitV711toV60forPrint(string source, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {

        // The comparison is ordinal and case-sensitive. A null source fails it without throwing,
        // so "off" and null both go to the branch below.
        if ("Off".Equals(source))
        {
            return "Off";
        }
        else
        {
            // Any value other than "Off", including an empty string, is decided by the option
            // alone: true gives "All" and false gives "BlackOnly". oAppOption is read only here,
            // so it may be null only when source is "Off".
            if (oAppOption.BulkFunctionConvertTrueIsColor == true)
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
