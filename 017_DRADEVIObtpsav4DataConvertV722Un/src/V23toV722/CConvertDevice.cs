/*
 * Converts V2.3 device data into the V7.2 model. DevicetoV722 copies six identity fields straight
 * into a new V7.2 CDevice. DataDatatoV722 instead takes two hops, V2.3 to V3.0 and then V3.0 to
 * V7.2, using the converters of those version packages.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V23toV722
{
    public class CConvertDevice
    {
        /// <summary>機器基本情報クラスでV2.3の機器基本情報クラスからV7.2の機器基本情報クラスにV2.3の情報を移動する</summary>
        /// <param name="_Device">機器基本情報クラスV2.3</param>
        /// <returns>機器基本情報クラスV7.2</returns>
        public static DataObjectV722.CDevice DevicetoV722(DRADEVIO.bt.psa.v2.DataObjectV23.CDevice _Device)
        {

            // Only these six properties carry over, and any other V7.2 member keeps whatever the
            // CDevice constructor gives it. A null _Device throws NullReferenceException on the
            // first property read.
            DRADEVIO.bt.psa.v4.DataObjectV722.CDevice ldata = new DataObjectV722.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId,
            };
            return ldata;

        }

        /// <summary>機器管理クラスでV2.3の機器管理クラスからV7.2の機器管理クラスにV2.3の情報を移動する</summary>
        /// <param name="source">機器管理クラスV2.3</param>
        /// <returns>機器管理クラスV7.2</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.CDeviceData DataDatatoV722(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData source,
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption,
            bool IsMonochrome)
        {
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData ldest = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData();
            // The app option and the monochrome flag reach only the V3.0 to V7.2 step. The V2.3 to
            // V3.0 step sees the source alone.
            return v4.DataConvertV722.UnityToUnity.V30toV722.CConvertDevice.DataDatatoV722(
                v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source), oAppOption, IsMonochrome);
        }

    }
}
