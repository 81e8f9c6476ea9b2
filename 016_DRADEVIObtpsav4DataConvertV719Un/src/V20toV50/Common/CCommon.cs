/*
 * Maps any v2.0 edit flag to the v5.0 Modified flag. The input value is ignored, so every call
 * returns Modified.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V20toV50.Common
{
    public class CCommon
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag GetEditFlag(DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            return DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified;
        }
    }
}
