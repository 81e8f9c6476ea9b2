/*
 * Exposes the V40-to-V32 device conversions in this namespace by forwarding each call, argument
 * for argument, to the same-named CConvertDevice in the DataConvertV40 V40toV32 namespace; nothing
 * is converted here.
 */
using DRADEVIO.bt.psa.v4.DataObjectV40;
using DataObjectV32Device = DRADEVIO.bt.psa.v3.DataObjectV32.Device;
using DataObjectV40Device = DRADEVIO.bt.psa.v4.DataObjectV40.Device;
using DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32;


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V40toV32
{
    public class CConvertDevice
    {

        public static DRADEVIO.bt.psa.v3.DataObjectV32.CDevice DeviceToV32(DRADEVIO.bt.psa.v4.DataObjectV40.CDevice _Device)
        {
            // The call is fully qualified because an unqualified CConvertDevice here would resolve
            // to this class and call itself.
            return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(_Device);
        }

        public static DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData DataDataToV32(DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData _DeviceData)
        {
            return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(_DeviceData);
        }
    }
}
