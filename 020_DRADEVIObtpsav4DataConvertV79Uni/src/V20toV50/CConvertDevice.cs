/*
 * Converts device records from the v2 data model into the v5.0 model. DeviceToV50 copies five
 * identity fields directly into a new object. DataDataToV50 converts device-specific data through
 * three stage converters in turn: v2 to v2.3, v2.3 to v3.0, then v3.0 to v5.0. Only the last stage
 * receives the application option.
 */
using DRADEVIO.bt.psa.v4.DataObjectV50;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V20toV50
{
    using DataObject = DRADEVIO.bt.psa.v2.DataObject;
    using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
    using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;
    using DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30;

    /// <summary>
    /// デバイスクラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// デバイス情報型変換処理
        /// </summary>
        /// <param name="_Device">変換前デバイス情報</param>
        public static CDevice DeviceToV50(DataObject.CDevice _Device)
        {
            // A new v5.0 object is built on each call, and the source is only read; any field not
            // copied below keeps whatever the CDevice constructor sets.
            CDevice objDevice = new CDevice();
            objDevice.FWVersion = _Device.FWVersion;
            objDevice.HostAddress = _Device.HostAddress;
            objDevice.MacAddress = _Device.MacAddress;
            objDevice.ModelName = _Device.ModelName;
            objDevice.SysName = _Device.SysName;

            return objDevice;
        }

        /// <summary>
        /// デバイス固有情報型変換処理
        /// </summary>
        /// <param name="source">変換前オブジェクト</param>
        public static CDeviceData DataDataToV50(DataObject.Device.CDeviceData source, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            DataObjectV30.Device.CDeviceData oDeviceDataV30 = new DataObjectV30.Device.CDeviceData();
            // The innermost call runs first: the v2 data becomes v2.3, then v3.0, and only the
            // v3.0 result reaches the v5.0 converter together with oAppOption.
            return DataConvertV79.UnityToUnity.V30toV50.CConvertDevice.DataDataToV50(DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source)),oAppOption);
        }
    }
}
