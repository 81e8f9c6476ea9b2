/*
 * Converts device data from V79 to V20 in two ways. DeviceToV20 copies the basic identity fields
 * directly into a new V20 device. DataDataToV20 sends the full device data through the V79→V30,
 * V30→V23 and V23→V20 converters.
 */
using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v2.DataObject;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using DRADEVIO.bt.psa.v2.DataObject.Device;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV20
{
    /// <summary>
    /// デバイス情報をV79→V20へ変換するクラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// デバイス基礎情報をV79→V20へ変換する
        /// </summary>
        /// <param name="_Device">V79デバイス基礎情報</param>
        /// <returns>V20デバイス基礎情報</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObject.CDevice DeviceToV20(global::DRADEVIO.bt.psa.v4.DataObjectV79.CDevice _Device)
        {
            //V20StructureCreate
            global::DRADEVIO.bt.psa.v2.DataObject.CDevice Result = new global::DRADEVIO.bt.psa.v2.DataObject.CDevice();

            //値セット
            Result.FWVersion = _Device.FWVersion;
            // Each field from FWVersion to SysObjectId is copied as is, with no conversion. A null
            // _Device would throw a NullReferenceException at the first read.
            Result.HostAddress = _Device.HostAddress;
            Result.MacAddress = _Device.MacAddress;
            Result.ModelName = _Device.ModelName;
            Result.SysName = _Device.SysName;
            Result.SysObjectId = _Device.SysObjectId;

            return Result;
        }

        /// <summary>
        /// デバイスデータをV79→V20へ変換する
        /// </summary>
        /// <param name="source">V79デバイスデータ</param>
        /// <param name="oAppOption"></param>
        /// <returns>V20デバイスデータ</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData DataDataToV20(global::DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData source,CAppOption oAppOption)
        {
            // oAppOption is given only to the first step. The V30→V23 and V23→V20 steps take only
            // the converted data, and the V23→V20 method is called under the name DataDataToV23.
            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(V79toV30.CConvertDevice.DataDataToV30(source, oAppOption)));
        }



    }
}
