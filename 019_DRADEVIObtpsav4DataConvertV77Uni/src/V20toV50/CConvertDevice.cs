/*
 * Converts device information from the v2 object model to the v50 model. DeviceToV50 copies five
 * fields straight across into a new object. DataDataToV50 passes the device data through the
 * V20toV23, V23toV30 and V30toV50 converters in turn, and only the last step gets oAppOption.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V20toV50
{
    /// <summary>機種情報変換クラス</summary>
    public class CConvertDevice
    {
        /// <summary>
        /// 機種情報を変換する
        /// </summary>
        /// <param name="_Device">原本</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.CDevice DeviceToV50(DRADEVIO.bt.psa.v2.DataObject.CDevice _Device)
        {
            // A fresh v50 object is built each call, so a null _Device fails on the first field
            // read rather than producing a null result.
            DRADEVIO.bt.psa.v4.DataObjectV50.CDevice _rtValue;

            _rtValue = new DRADEVIO.bt.psa.v4.DataObjectV50.CDevice();
            {
                _rtValue.FWVersion = _Device.FWVersion;
                _rtValue.HostAddress = _Device.HostAddress;
                _rtValue.MacAddress = _Device.MacAddress;
                _rtValue.ModelName = _Device.ModelName;
                _rtValue.SysName = _Device.SysName;
            }
            return _rtValue;
        }

        /// <summary>
        /// 機種情報Dataを変換する
        /// </summary>
        /// <param name="source">原本</param>
        /// <param name="oAppOption">機種依存情報</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData DataDataToV50(DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData source, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The innermost call runs first: v20 to v23, then v23 to v30, then v30 to v50 with
            // oAppOption, and each step's output is the next step's input.
            return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV50.CConvertDevice.DataDataToV50(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source)), oAppOption);
        }
    }
}
