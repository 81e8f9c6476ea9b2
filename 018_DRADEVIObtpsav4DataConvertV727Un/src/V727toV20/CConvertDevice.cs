/*
 * Converts V727 device objects to V20 in two different ways. DeviceToV20 copies six identity
 * fields straight into a new V20 device without any intermediate model. DataDataToV20 chains the
 * V727-to-V30, V30-to-V23 and V23-to-V20 device-data converters.
 */
using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;
using V2 = DRADEVIO.bt.psa.v2.DataObject;
using V4 = DRADEVIO.bt.psa.v4.DataObjectV727;
using DRADEVIO.bt.psa.v2.DataObject;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV20
{
    /// <summary>
    /// オブジェクト間の変換
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// CDevice変換処理
        /// </summary>
        /// <param name="_Device">v4.CDevice</param>
        /// <returns>v2.CDevice</returns>
        public static V2.CDevice DeviceToV20(V4.CDevice _Device)
        {
            // A new V20 device is created on every call; fields not copied below keep the values
            // the V20 constructor gives them.
            V2.CDevice v2Device = new V2.CDevice();

            v2Device.FWVersion   = _Device.FWVersion;
            v2Device.HostAddress = _Device.HostAddress;
            v2Device.MacAddress  = _Device.MacAddress;
            v2Device.ModelName   = _Device.ModelName;
            v2Device.SysName     = _Device.SysName;
            v2Device.SysObjectId = _Device.SysObjectId;

            return v2Device;
        }
        /// <summary>
        /// CDeviceData変換処理
        /// </summary>
        /// <param name="source">v4.Device.CDeviceData</param>
        /// <param name="oAppOption">v2.Plugin.InterfaceDefine.AppOption.CAppOption</param>
        /// <returns>v2.Device.CDeviceData</returns>
        public static V2.Device.CDeviceData DataDataToV20(V4.Device.CDeviceData source, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // oAppOption is passed only to the first stage. Both outer stages are methods named
            // DataDataToV23, but the outermost one belongs to the V23-to-V20 converter, so the
            // result is V20 device data.
            return DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(
                    DataConvertV727.UnityToUnity.V727toV30.CConvertDevice.DataDataToV30(source, oAppOption)));
        }
    }
}
