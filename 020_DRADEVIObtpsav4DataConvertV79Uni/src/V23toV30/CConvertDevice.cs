/*
 * Forwards device and device-data conversion from V23 to V30 to the v3 library converter, so
 * callers in the V79 namespace can run that single step on data already in V23 form.
 */
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V23toV30
{
    public class CConvertDevice
    {
        public static v3.DataObjectV30.CDevice DeviceToV30(v2.DataObjectV23.CDevice _Device)
        {
            return v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device);
        }
        public static v3.DataObjectV30.Device.CDeviceData DataDataToV30(v2.DataObjectV23.Device.CDeviceData source)
        {
            return v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source);
        }
    }
}
