/*
 * Translates V711 values into their V65 equivalents: edit flags by member name, and print-related
 * function-limit strings according to the application option.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV65.Common
{
public class CCommon
{
    /// <summary>
    /// Each of the seven V711 flags returns the V65 member of the same name. A value that matches
    /// no case falls through to the V65 enum's default zero value.
    /// </summary>
    public static DataObjectV65.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV711.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {
        switch (objEditFlag)
        {
            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnError:
                return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError;
                break;
            case DataObjectV711.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }
        return default(DataObjectV65.Device.Common.CEnumDefine.EEditFlag);
    }

    /// <summary>
    /// Only the exact, case-sensitive string "Off" is kept. Any other value, null included, becomes
    /// "All" or "BlackOnly" depending only on BulkFunctionConvertTrueIsColor, so oAppOption must be
    /// non-null in that case. For example, "All" with the option false gives "BlackOnly".
    /// </summary>
    public static string ConvertFunctionLimitV711toV65forPrint(string source, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
        if ("Off".Equals(source))
        {
            //なし
            return "Off";
        }
        else
        {
            //Device Settings Profileの設定でFunctionLimitをAll(すべて)という
            //Blacklimitation(白黒制限)してたらBlackonly(黒のみ)にするために使う
            //すべて(All)
            if (oAppOption.BulkFunctionConvertTrueIsColor)
            {
                return "All";
            }
            else
            {
                //黒のみ(Blackonly)
                return "BlackOnly";
            }
        }

    }
}
}
