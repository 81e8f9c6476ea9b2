/*
 * Converts V719 device identification and device data to V2.3, copying the identification fields
 * directly and routing device data through the V3.0 converters.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV23
{
    /// <summary>
    /// 装置情報変換クラスの定義
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// Device to V23
        /// </summary>
        public static v2.DataObjectV23.CDevice DeviceToV23(
            DataObjectV719.CDevice _Device)
        {
            // Copies only the six identification fields into a new V2.3 device object; other
            // members keep their initial values.
            return new v2.DataObjectV23.CDevice()
            {
                FWVersion=_Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
        }

        /// <summary>
        /// Device Data To V23
        /// </summary>
        public static v2.DataObjectV23.Device.CDeviceData DataDataToV23(
            DataObjectV719.Device.CDeviceData source,
            v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The V3.0 device data is built first using the application options; the V30toV23
            // stage does not receive them.
            return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(
                V719toV30.CConvertDevice.DataDataToV30(source, oAppOption));
        }
    }
}
