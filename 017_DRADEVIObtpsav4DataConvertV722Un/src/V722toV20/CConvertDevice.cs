/*
 * Turns a V7.22 device and its device data into their V2.0 forms: the device by a direct field
 * copy, the device data by chaining the V3.0 and V2.3 converters.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20;
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V722toV20
{
    public class CConvertDevice
    {
        #region 変換

        /// <summary>
        /// 変換
        /// </summary>
        /// <param name="_Device">V7.22デバイス</param>
        /// <returns>V2.0デバイス</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.CDevice DeviceToV20(DRADEVIO.bt.psa.v4.DataObjectV722.CDevice _Device)
        {
            // Exactly six identity fields are copied into a new V2.0 device and nothing else is
            // set on it; a null _Device throws on the first property read.
            return new DRADEVIO.bt.psa.v2.DataObject.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
        }

        /// <summary>
        /// 変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="oAppOption">アプリケーションオプション</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData DataDataToV20(
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.CDeviceData source,
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The application option goes only to the V7.22-to-V3.0 stage; the two later stages
            // take the device data alone, and the outermost call, from the V23toV20 converter,
            // returns the V2.0 device data type.
            return V23toV20.CConvertDevice.DataDataToV23(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(V722toV30.CConvertDevice.DataDataToV30(source, oAppOption)));
        }
        #endregion
    }
}
