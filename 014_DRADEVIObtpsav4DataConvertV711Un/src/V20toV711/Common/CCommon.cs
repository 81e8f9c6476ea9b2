/*
 * Maps any v2 edit flag to the V711 value Registered. The argument is never read, so every input
 * yields Registered.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V20toV711.Common
{
    public class CCommon
    {

        public static v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag GetEditFlag(v2.DataObject.Device.Common.CEnumDefine.EEditFlag objEditFlag)
        {
            return v4.DataObjectV711.Device.Common.CEnumDefine.EEditFlag.Registered;
        }
    }
}
