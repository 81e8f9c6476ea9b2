namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV52.Common
{
public class CCommon
{
    /// <summary>
    /// Maps each V711 edit flag to the V52 flag of the same name. A value outside these cases leaves
    /// editFlag unassigned, so the V52 enum's zero value is returned.
    /// </summary>
    public static DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {
        DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag editFlag = default(DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag);
        switch (objEditFlag)
        {
            case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                editFlag = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                editFlag = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                editFlag = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                editFlag = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
        }
        return editFlag;
    }
    /// <summary>
    /// Reduces a V711 print limit to a V52 one. The case-sensitive "Off" is kept. Anything else,
    /// including Nothing or "off", becomes "All" when BulkFunctionConvertTrueIsColor is set, and
    /// "BlackOnly" otherwise. oAppOption is read only in that second path.
    /// </summary>
    public static string ConvertFunctionLimitV711toV52forPrint(string source, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
    {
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
