/*
 * Translates a V711 edit flag into the V31 edit flag of the same name.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV31.Common
{
    using DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common;
    using v3_31 = DRADEVIO.bt.psa.v3.DataObjectV31;

public class CCommon
{
    //************************************************************************
    //機能：
    //  EditFlagを設定します。
    //*************************************************************************/
    //' V4.0.3 Add Start
    public static DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {


        // ef starts at the default, zero, value of the V31 enum and keeps it for any V711 value
        // not handled below.
        DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag ef = default(DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag);

        // The four flags are matched by member name, not by numeric value, so the result does not
        // depend on the two enums using the same numbers.
        switch (objEditFlag)
        {
            case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Appended:
                ef = v3_31.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered:
                ef = v3_31.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Deleted:
                ef = v3_31.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Modified:
                ef = v3_31.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            default:
                // NOP
            break;
        }

        return ef;
    }
    // V4.0.3 Add End
}
}
