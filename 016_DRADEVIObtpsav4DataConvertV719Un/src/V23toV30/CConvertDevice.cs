/*
 * Gives V4 callers V23-to-V30 conversion of the device and of device data by forwarding each call,
 * unchanged, to the V3 V23toV30 CConvertDevice and returning its result.
 */
using V23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23;
using V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;
using V30Data = DRADEVIO.bt.psa.v3.DataObjectV30;

using V30toV719 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV719;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V23toV30
{
    public class CConvertDevice
    {

        #region DeviceToV30
        /// <summary>
        /// CDevice変換処理
        /// </summary>
        /// <param name="_Device">V23.CDevice</param>
        /// <returns>V30.CDevice</returns>
        public static V30Data.CDevice DeviceToV30(v2.DataObjectV23.CDevice _Device)
        {
            // The parameter is the V23 CDevice, reached through the relative v2 namespace. Nothing
            // is copied here; the V3 converter builds the V30 device.
            return V30.CConvertDevice.DeviceToV30(_Device);
        }
        #endregion

        #region DataDataToV30
        /// <summary>
        /// CDeviceData変換処理
        /// </summary>
        /// <param name="source">V23.CDeviceData</param>
        /// <returns>V30.CDeviceData</returns>
        public static V30Data.Device.CDeviceData DataDataToV30(v2.DataObjectV23.Device.CDeviceData source)
        {
            // Same forwarding for device data. The V20toV719 CConvertDevice calls the V3
            // DataDataToV30 directly rather than going through this method.
            return V30.CConvertDevice.DataDataToV30(source);
        }
        #endregion
    }
}
