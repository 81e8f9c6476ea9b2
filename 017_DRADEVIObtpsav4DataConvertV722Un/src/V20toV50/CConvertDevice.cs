/*
 * Converts v2.0 device objects to the v5.0 model. Plain device identity is copied directly, while
 * device data is passed through each intermediate version's converter in turn.
 */
using DRADEVIO.bt.psa.v4.DataObjectV50;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV50;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V20toV50
{
    /// <summary>
    /// CDevice convert class
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// CDevice convert to V50
        /// </summary>
        /// <param name="_Device">CDevice(v2.0)</param>
        /// <returns>CDevice(v5.0)</returns>
        public static CDevice DeviceToV50(DRADEVIO.bt.psa.v2.DataObject.CDevice _Device)
        {
            // The five identity fields are copied as is, with no conversion. A null _Device throws
            // on the first read, before any object is returned.
            return new CDevice()
                   {
                       FWVersion   = _Device.FWVersion,
                       HostAddress = _Device.HostAddress,
                       MacAddress  = _Device.MacAddress,
                       ModelName   = _Device.ModelName,
                       SysName     = _Device.SysName
                   };
        }

        /// <summary>
        /// CDeviceData convert to V50
        /// </summary>
        /// <param name="source">CDeviceData(v2.0)</param>
        /// <returns>CDeviceData(v5.0)</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData DataDataToV50(DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData source, CAppOption oAppOption)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData dest = new v3.DataObjectV30.Device.CDeviceData();

            // The calls nest, so the innermost v2.0→v2.3 step runs first and each result feeds the
            // next step. Only the final v3.0→v5.0 step receives oAppOption.
            return V30toV50.CConvertDevice.DataDataToV50( v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30( v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source)),
                                                            oAppOption);
        }
    }
}
