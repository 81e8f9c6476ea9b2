/*
 * Converts a V79 device to V23. DeviceToV23 assigns six identity fields onto a new V23 CDevice.
 * DataDataToV23 converts the device data to V30 first and then to V23.
 */
using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v2.DataObjectV23;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV30;
using V30DataObject = DRADEVIO.bt.psa.v3.DataObjectV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV23
{
    /// <summary>
    /// 変換 CDevice <-> CDevice
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// DataObject : CDevice -> V23
        /// </summary>
        /// <param name="_Device">DataObject:CDevice</param>
        /// <returns>DataObject:CDevice</returns>
        public static v2.DataObjectV23.CDevice DeviceToV23(v4.DataObjectV79.CDevice _Device)
        {
            // _Device must be non-null; other V23 fields keep the defaults of a new object.
            v2.DataObjectV23.CDevice destDevice = new v2.DataObjectV23.CDevice();

            destDevice.FWVersion = _Device.FWVersion;
            destDevice.HostAddress = _Device.HostAddress;
            destDevice.MacAddress = _Device.MacAddress;
            destDevice.ModelName = _Device.ModelName;
            destDevice.SysName = _Device.SysName;
            destDevice.SysObjectId = _Device.SysObjectId;

            return destDevice;
        }

        public static v2.DataObjectV23.Device.CDeviceData DataDataToV23( v4.DataObjectV79.Device.CDeviceData source,CAppOption oAppOption)
        {
            // oAppOption reaches only the V79toV30 step; the V30toV23 step works from the
            // intermediate data alone.
            return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v4.DataConvertV79.UnityToUnity.V79toV30.CConvertDevice.DataDataToV30(source, oAppOption));
        }
    }
}
