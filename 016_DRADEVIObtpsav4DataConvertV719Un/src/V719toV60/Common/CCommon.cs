// Written from the V77toV60 copy of this class in DataConvertV77 (019), read as V7.19.

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV60.Common
{
    using DRADEVIO.bt.psa.v4.DataObjectV719;
    using OLD = DRADEVIO.bt.psa.v4.DataObjectV60;

public class CCommon
{

    /// <summary>
    /// The V71 value is cast by its underlying number, so each listed member must have the same
    /// numeric value in both enums. A value not listed falls through and returns the V60 enum's
    /// default, zero.
    /// </summary>
    public static OLD.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {
        switch (objEditFlag)
        {
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                return OLD.Device.Common.CEnumDefine.EEditFlag.Appended;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return OLD.Device.Common.CEnumDefine.EEditFlag.Deleted;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                return OLD.Device.Common.CEnumDefine.EEditFlag.Modified;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                return OLD.Device.Common.CEnumDefine.EEditFlag.Registered;
        }
        return default(OLD.Device.Common.CEnumDefine.EEditFlag);
    }

    /// --------------------------------------------------------------------------------------------------
    /// <summary>
    ///   FunctionLimitPrint.ColorMode ver6.9⇒Ver.6.0 変換処理
    /// </summary>
    /// --------------------------------------------------------------------------------------------------
    public static string ConvertFunctionLimitV719toV60forPrint(string source, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {

        // Only exactly "Off" stays "Off". Any other value, Nothing included, becomes "All" when
        // BulkFunctionConvertTrueIsColor is set, and "BlackOnly" otherwise. For example, "On" with
        // the option off gives "BlackOnly".
        if ("Off".Equals(source))
        {
            return "Off";
        }
        else
        {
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
