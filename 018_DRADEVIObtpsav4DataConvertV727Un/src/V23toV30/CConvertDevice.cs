/*
 * Forwards V23-to-V30 conversion of a device header and of full device data to the v3
 * DataConvertV30 CConvertDevice. Callers in this assembly can then reach it without naming the v3
 * namespace.
 */
using DRADEVIO.bt.psa.v2.DataObjectV23;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V23toV30
{
    /// <summary>
    /// V23デバイスデータをV30相当に変換
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// CDeviceからV30.CDeviceへの変換
        /// </summary>
        /// <param name="_Device">CDeviceのインスタンス</param>
        /// <returns>V30.CDeviceのインスタンス</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.CDevice DeviceToV30(CDevice _Device)
        {
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device);
        }

        /// <summary>
        /// CDeviceDataからV30.CDeviceDataへの変換
        /// </summary>
        /// <param name="source">変換前のデバイスデータ</param>
        /// <returns>変換後のデバイスデータ</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData DataDataToV30(CDeviceData source)
        {
            // The V20-to-V727 device converter calls the v3 DataDataToV30 directly rather than
            // through this wrapper. A change here therefore does not affect that path.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source);
        }
    }
}
