/*
 * Brings Ver2.0 device objects up to the Ver5.0 model. The device header is copied field by field,
 * while device data passes through each version step in turn.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23;
using V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;

using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV50;
using DRADEVIO.bt.psa.v4.DataObjectV50;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V20toV50
{
	/// <summary>
	/// Converts Device from Ver2.0 to Ver5.0
	/// </summary>
    public class CConvertDevice
    {

        /// <summary>
        /// Copies only the five identity fields into a new Ver5.0 object: firmware version, host
        /// address, MAC address, model name and system name. A null _Device throws on the first
        /// property read.
        /// </summary>
        public static CDevice DeviceToV50(DRADEVIO.bt.psa.v2.DataObject.CDevice _Device)
        {
            return new CDevice() { FWVersion = _Device.FWVersion, HostAddress = _Device.HostAddress, MacAddress = _Device.MacAddress, ModelName = _Device.ModelName, SysName = _Device.SysName };
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData DataDataToV50(DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData source,CAppOption oAppOption)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData v30 = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData();
            // The innermost call runs first, so the order is V2.0→V2.3, then V2.3→V3.0, then
            // V3.0→V5.0. Only the last step receives oAppOption.
            return V30toV50.CConvertDevice.DataDataToV50(V23toV30.CConvertDevice.DataDataToV30(V20toV23.CConvertDevice.DataDataToV23(source)), oAppOption);

        }

    }
}
