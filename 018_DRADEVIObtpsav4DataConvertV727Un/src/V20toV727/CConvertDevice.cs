/*
 * Converts V20 device objects to their V727 form. The device header is rebuilt field by field.
 * Device data instead passes through each intermediate format in turn, V20 to V23, then V30, then
 * V727, using the converter for each step. The application option and the monochrome flag go only
 * to the last step.
 */
using DRADEVIO.bt.psa.v2.DataObject;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV727;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V20toV727
{
    /// <summary>
    /// V20デバイスデータをV727相当に変換
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// CDeviceからV727.CDeviceへの変換
        /// </summary>
        /// <param name="_Device">変換対象</param>
        /// <returns>V727.CDeviceのインスタンス</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.CDevice DevicetoV727(DRADEVIO.bt.psa.v2.DataObject.CDevice _Device)
        {
            // Only these five properties are copied, and any other V727 property keeps its
            // default. A null _Device throws NullReferenceException on the first property read.
            return new DRADEVIO.bt.psa.v4.DataObjectV727.CDevice
                {
                    FWVersion = _Device.FWVersion,
                    HostAddress = _Device.HostAddress,
                    MacAddress = _Device.MacAddress,
                    ModelName = _Device.ModelName,
                    SysName = _Device.SysName
                };
        }

        /// <summary>
        /// CDeviceDataからV727.CDeviceDataへの変換
        /// </summary>
        /// <param name="source">変換対象</param>
        /// <param name="oAppOption">アプリケーションオプション</param>
        /// <param name="IsMonochrome">対象デバイスがモノクロかどうか</param>
        /// <returns>V727.CDeviceDataのインスタンス</returns>
        public static CDeviceData DataDatatoV727(DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData source, CAppOption oAppOption, bool IsMonochrome)
        {
            // Each step consumes the type produced by the step before it, so the order cannot
            // change. The V23 and V30 objects live only in these locals and are never returned to
            // the caller.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData source2 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source);
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData source3 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source2);
            return UnityToUnity.V30toV727.CConvertDevice.DataDatatoV727(source3, oAppOption, IsMonochrome);
        }
    }
}
