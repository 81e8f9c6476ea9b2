// Written from the V79toV66 copy of this class in DataConvertV79 (020), read as V7.19.




namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV66.Common
{
    using DRADEVIO.bt.psa.v2;
    using DRADEVIO.bt.psa.v4.DataObjectV719.Device;
    using DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV66.Device;
    using Plugin = DRADEVIO.bt.psa.v2.Plugin;

/// <summary>
/// Static conversion helpers shared by the V719-to-V66 converters, such as the edit-flag mapping
/// used by CGroupAbbr and CProgramKey.
/// </summary>
public class CCommon
{

    /// <summary>
    /// Maps each V719 edit flag to the V66 member of the same name; the seven listed cases are
    /// matched one to one.
    /// </summary>
    public static DataObjectV66.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DataObjectV719.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {

        CEnumDefine.EEditFlag ConvertFlagV66 = default(CEnumDefine.EEditFlag);

        switch (objEditFlag)
        {
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Modified:
                return CEnumDefine.EEditFlag.Modified;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Appended:
                return CEnumDefine.EEditFlag.Appended;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return CEnumDefine.EEditFlag.Deleted;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.Registered:
                return CEnumDefine.EEditFlag.Registered;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                return CEnumDefine.EEditFlag.NotRegistered;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnError:
                return CEnumDefine.EEditFlag.OnError;
                break;
            case DataObjectV719.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                return CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }

        // Reached only when the input matches none of the cases, for example an undefined numeric
        // value; the result is then default(EEditFlag), the V66 enum's zero value.
        return ConvertFlagV66;

    }

    //2011.06.21 Edit for Redmine #3459 Print button disabled but still print from device panel
    //convert string for FunctionLimit
    public static string ConvertFunctionLimitV719toV66forPrint(string source, Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {

        // Source 'Off' gives 'Off'; any other source gives 'BlackOnly', or 'All' when the
        // BulkFunctionConvertTrueIsColor app option is set.
        string bwCP = default(string); //Color Priority B&W
        bwCP = "BlackOnly";

        // The comparison is ordinal and case-sensitive, and a null source does not equal 'Off', so
        // null takes the enabled path; oAppOption is read only on that path and must then be
        // non-null.
        if (!"Off".Equals(source))
        {
            if (oAppOption.BulkFunctionConvertTrueIsColor) //Convert Color ON
            {
                bwCP = "All";
            }
        }
        else
        {
            bwCP = "Off";
        }

        return bwCP;
    }

}
}
