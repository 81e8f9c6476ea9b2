/*
 * Provides two V711-to-V50 helpers. One maps an edit flag; the other turns a V711 print
 * function-limit string into a V50 one, with the choice taken from an application option.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV50.Common
{
public class CCommon
{
    /// <summary>
    /// Maps each V711 edit flag to the V50 member of the same name. A value outside the seven cases
    /// leaves reEditFlag at its default, the enum's zero value, with no error.
    /// </summary>
    public static DataObjectV50.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV711.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {
        // Only Appended, Registered and Modified are assigned. Deleted and every other flag return
        // the V50 zero value.
        DataObjectV50.Device.Common.CEnumDefine.EEditFlag reEditFlag = default(DataObjectV50.Device.Common.CEnumDefine.EEditFlag);
        switch (objEditFlag)
        {
            case global::DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                reEditFlag = ((DataObjectV50.Device.Common.CEnumDefine.EEditFlag)(DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended));
                break;
            case global::DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                reEditFlag = ((DataObjectV50.Device.Common.CEnumDefine.EEditFlag)(DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered));
                break;
            case global::DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                reEditFlag = ((DataObjectV50.Device.Common.CEnumDefine.EEditFlag)(DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified));
                break;
        }
        return reEditFlag;
    }

    public static string ConvertFunctionLimitV711toV50forPrint(string source, global::DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
        string res = default(string);

        // Only the exact, case-sensitive "Off" stays "Off". Null, empty or any other text becomes
        // "All" when BulkFunctionConvertTrueIsColor is true and "BlackOnly" otherwise. For
        // example, "On" with the option false gives "BlackOnly".
        if ("Off".Equals(source))
        {
            res = "Off";
        }
        else
        {
            if (oAppOption.BulkFunctionConvertTrueIsColor)
            {
                res = "All";
            }
            else
            {
                res = "BlackOnly";
            }
        }

        return res;
    }
}
}
