/*
 * Converts device identity and device data from V711 to V20. Identity fields are copied directly,
 * while device data goes through the V30 and V23 converters.
 */
using V30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV30;
using DRADEVIO.bt.psa.v4.DataObjectV711;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV20
{
    public class CConvertDevice
    {

        /// <summary>
        /// Copies six identity fields one to one into a new V20 device; no other V711 field is
        /// carried over.
        /// </summary>
        public static v2.DataObject.CDevice DeviceToV20(v4.DataObjectV711.CDevice _Device)
        {
            v2.DataObject.CDevice V20Device = new v2.DataObject.CDevice();

            V20Device.FWVersion = _Device.FWVersion;
            V20Device.HostAddress = _Device.HostAddress;
            V20Device.MacAddress = _Device.MacAddress;
            V20Device.ModelName = _Device.ModelName;
            V20Device.SysName = _Device.SysName;
            V20Device.SysObjectId = _Device.SysObjectId;

            return V20Device;
        }
        public static v2.DataObject.Device.CDeviceData DataDataToV20(v4.DataObjectV711.Device.CDeviceData source, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // oAppOption goes only to the V711-to-V30 step; the V30-to-V23 and V23-to-V20 steps
            // receive just the previous result.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(V30toV23.CConvertDevice.DataDataToV23(V711toV30.CConvertDevice.DataDataToV30(source, oAppOption)));
        }
    }
}
