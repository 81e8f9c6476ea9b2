/*
 * Converts device information from the V20 data objects into the V50 model. The basic identity
 * fields are copied directly. Detailed device data is instead passed through the V20-to-V23,
 * V23-to-V30 and V30-to-V50 converters in turn, and the application options reach only the last of
 * these stages.
 */
using DRADEVIO.bt.psa.v4.DataObjectV50;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device;
using V2 = DRADEVIO.bt.psa.v2;
using V3 = DRADEVIO.bt.psa.v3;
using V20 = DRADEVIO.bt.psa.v2.DataObject;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V20toV50
{
    /// <summary>
    /// 機器情報変換
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// CDeviceからV50クラスへ変換する
        /// </summary>
        /// <param name="_Device">変換元</param>
        /// <returns></returns>
        public static CDevice DeviceToV50(V20.CDevice _Device)
        {
            // Only the five identity fields below are carried over; every other V50 property keeps
            // whatever value the new instance starts with.
            CDevice _returnCDevice = new CDevice();
            _returnCDevice.FWVersion = _Device.FWVersion;
            _returnCDevice.HostAddress = _Device.HostAddress;
            _returnCDevice.MacAddress = _Device.MacAddress;
            _returnCDevice.ModelName = _Device.ModelName;
            _returnCDevice.SysName = _Device.SysName;
            return _returnCDevice;
        }

        /// <summary>
        /// 機器データ情報詳細設定
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="oAppOption">アプリオプション情報</param>
        /// <returns>コピー先</returns>
        public static CDeviceData DataDataToV50(V20.Device.CDeviceData source, V2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            V3.DataObjectV30.Device.CDeviceData v30 = new V3.DataObjectV30.Device.CDeviceData();
            // Read from the innermost call outward: V20 becomes V23, V23 becomes V30, and only the
            // final V30-to-V50 step receives oAppOption.
            return  V30toV50.CConvertDevice.DataDataToV50(
                V3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(V2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source)), oAppOption);
        }
    }
}
