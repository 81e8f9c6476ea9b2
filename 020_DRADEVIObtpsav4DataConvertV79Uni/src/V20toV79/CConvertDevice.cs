/*
 * Converts a version 2 device and its device data into the V79 object model. Device identity is
 * copied field by field in one step. Device data instead passes through each intermediate format
 * in turn: V20 to V23, then V23 to V30, then V30 to V79. The application options and the
 * monochrome flag are applied only at the last stage.
 */
using DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V20toV79
{
    public class CConvertDevice
    {
        public static v4.DataObjectV79.CDevice DevicetoV79(v2.DataObject.CDevice _Device)
        {
            // Only the five identity properties below are carried over, and every other member of
            // the new V79 device keeps whatever its constructor gave it.
            v4.DataObjectV79.CDevice _DeviceV79 = new v4.DataObjectV79.CDevice();
            _DeviceV79.FWVersion = _Device.FWVersion;
            _DeviceV79.HostAddress = _Device.HostAddress;
            _DeviceV79.MacAddress = _Device.MacAddress;
            _DeviceV79.ModelName = _Device.ModelName;
            _DeviceV79.SysName = _Device.SysName;
            return _DeviceV79;
        }

        public static v4.DataObjectV79.Device.CDeviceData DataDatatoV79(v2.DataObject.Device.CDeviceData source, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            v3.DataObjectV30.Device.CDeviceData _objDeviceData = new v3.DataObjectV30.Device.CDeviceData();
            // The order of the three conversions is fixed, because each stage takes exactly the
            // type the previous one returns, so no stage can be skipped.
            v2.DataObjectV23.Device.CDeviceData _objV23 = v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source);
            v3.DataObjectV30.Device.CDeviceData _objV30 = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(_objV23);
            return v4.DataConvertV79.UnityToUnity.V30toV79.CConvertDevice.DataDatatoV79(_objV30, oAppOption, IsMonochrome);
        }
    }
}
