
/*
 * Static helpers that map V79 values to their V521 forms. They translate edit flags between the
 * two enum types and turn a print function-limit string into a V521 value chosen by the
 * application option. No state is held.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV521.Common
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common;
    using static DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine;

public class CCommon
{

    /// <summary>
    /// Each of the seven listed flags maps to the V521 member of the same name. Any other value
    /// reaches the final return and yields the default, zero-valued V521 member.
    /// </summary>
    public static DataObjectV521.Device.Common.CEnumDefine.EEditFlag GetEditFlag(EEditFlag objEditFlag)
    {
        switch (objEditFlag)
        {
            case EEditFlag.Modified:
                return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case EEditFlag.Appended:
                return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case EEditFlag.Deleted:
                return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case EEditFlag.Registered:
                return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case EEditFlag.NotRegistered:
                return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case EEditFlag.OnError:
                return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError;
                break;
            case EEditFlag.OnErrorDuplicate:
                return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }

        return default(DataObjectV521.Device.Common.CEnumDefine.EEditFlag);
    }
    /// <summary>
    /// Convert V74 EnablePrint2 to V521 EnablePrint
    /// </summary>
    /// <param name="source">String value in V74</param>
    public static string ConvertFunctionLimitV79toV521forPrint(string source, CAppOption oAppOption)
    {
        //String of From
        // Off
        // On
        // BlackOnly
        // Function Setting.AutoSend.Copy,ColorPrint,ColorSend allows all color authorization
        if ("Off".Equals(source))
        {
            return "Off";
        }
        else
        {
            // Any value other than exactly "Off" lands here, including null, because
            // "Off".Equals(null) is false. For example, "BlackOnly" becomes "All" when the option
            // is true and stays "BlackOnly" when it is false. A null oAppOption throws at this
            // point.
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
