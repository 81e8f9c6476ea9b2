/*
 * Converts device data from the v4 V716 model to the v2 model in two ways. DeviceToV20 copies a
 * device's identity values directly, while DataDataToV20 chains the V716toV30, V30toV23 and
 * V23toV20 CConvertDevice converters. No state is kept.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV20
{
    using v4.DataObjectV716;
    using v2.DataObject;
    using v2.Plugin.InterfaceDefine.AppOption;

    /// <summary>
    /// デバイス情報変換クラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        ///  変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="_Device"> 変換前データ</param>
        /// <returns> CDevice（変換後データ）</returns>
        public static v2.DataObject.CDevice DeviceToV20(v4.DataObjectV716.CDevice _Device)
        {
            // A new v2 device is filled value by value. Only these six members are copied; any
            // other member is left as the constructor sets it.
            v2.DataObject.CDevice myData = new v2.DataObject.CDevice();
            myData.FWVersion = _Device.FWVersion;
            myData.HostAddress = _Device.HostAddress;
            myData.MacAddress = _Device.MacAddress;
            myData.ModelName = _Device.ModelName;
            myData.SysName = _Device.SysName;
            myData.SysObjectId = _Device.SysObjectId;
            return myData;
        }

        /// <summary>
        /// デバイス情報変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="source"> 変換前データ</param>
        /// <param name="oAppOption"> アプリケーションオプション</param>
        /// <returns> CDeviceData（変換後データ）</returns>
        public static v2.DataObject.Device.CDeviceData DataDataToV20(v4.DataObjectV716.Device.CDeviceData source, CAppOption oAppOption)
        {
            // oAppOption is passed only to the first stage. The later stages receive just the
            // previous stage's result, and the V23toV20 step is reached through its DataDataToV23
            // method.
            v2.DataObject.Device.CDeviceData v20Device = v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v4.DataConvertV716.UnityToUnity.V716toV30.CConvertDevice.DataDataToV30(source, oAppOption)));
            return v20Device;
        }
    }
}
