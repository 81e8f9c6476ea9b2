/*
 * Converts v2 device records to the V50 model. Identity fields are copied straight into a new
 * object. Device data goes through the V20toV23, V23toV30 and V30toV50 converters in turn.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V20toV50
{
    public class CConvertDevice
    {
        /// <summary>
        /// ConvertDevice クラスに含まれる Device をコピーする
        /// </summary>
        public static v4.DataObjectV50.CDevice DeviceToV50(v2.DataObject.CDevice _Device)
        {
            var dev = new v4.DataObjectV50.CDevice
            {FWVersion = _Device.FWVersion, HostAddress = _Device.HostAddress, MacAddress = _Device.MacAddress, ModelName = _Device.ModelName, SysName = _Device.SysName};
            return dev;
        }
        public static v4.DataObjectV50.Device.CDeviceData DataDataToV50(v2.DataObject.Device.CDeviceData source, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            v3.DataObjectV30.Device.CDeviceData deviceData3;
            deviceData3 = new v3.DataObjectV30.Device.CDeviceData();
            // The innermost call runs first. Only the final V30toV50 stage receives the
            // application options; the earlier stages take the source alone.
            return v4.DataConvertV711.UnityToUnity.V30toV50.CConvertDevice.DataDataToV50(v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source)), oAppOption);
        }
    }
}
