/*
 * Translates a V79 edit flag into the V31 edit flag of the same name, for the V79-to-V31
 * converters that set the flag on each converted record. Seven flags are mapped one for one by a
 * switch that returns as soon as it matches. Any value outside those seven falls through to the
 * enum's default value.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV31.Common
{
using V3 = DRADEVIO.bt.psa.v3;
using V4 = DRADEVIO.bt.psa.v4;
public class CCommon
{
    public static V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag GetEditFlag(V4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag objEditFlag)
    {
        // default(...) is the V31 value whose underlying number is 0. It is returned only for an
        // input that no case names.
        V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag ret = default(V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag);
        switch (objEditFlag)
        {
            case V4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Modified:
                return V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified;
                break;
            case V4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                return V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended;
                break;
            case V4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Deleted:
                return V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted;
                break;
            case V4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                return V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered;
                break;
            case V4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.NotRegistered:
                return V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered;
                break;
            case V4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.OnError:
                return V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError;
                break;
            case V4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate:
                return V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate;
            break;
        }
        return ret;
    }
} // END class definition CCommon
}
