// CConvertDevice.cs
using DRADEVIO.bt.psa.v2.DataObjectV23;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV23
{
    /// <summary>
    /// 管理装置情報クラス
    /// </summary>
    public class CConvertDevice
    {
        /******アプリ用情報取得関数******/
        /// <summary>
        /// 装置情報を変換する
        /// </summary>
        /// <param name="_Device">取得元装置情報ユーティリティー</param>
        /// <returns>変換された装置情報ユーティリティクラス</returns>
        public static CDevice DeviceToV23(DataObjectV711.CDevice _Device)
        {
            // Copies the same six identifying fields into a new V2.3 device object. There is no
            // version-specific mapping, so a null _Device throws.
            CDevice oDevice = new CDevice();

            oDevice.FWVersion = _Device.FWVersion;
            oDevice.HostAddress = _Device.HostAddress;
            oDevice.MacAddress = _Device.MacAddress;
            oDevice.ModelName = _Device.ModelName;
            oDevice.SysName = _Device.SysName;
            oDevice.SysObjectId = _Device.SysObjectId;

            return oDevice;
        }

        /// <summary>
        /// Device data is not mapped directly. It goes through the V3.0 model, so V2.3 output
        /// depends on both the V7.11 to V3.0 and the V3.0 to V2.3 converters.
        /// </summary>
        public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData 
            DataDataToV23(DataObjectV711.Device.CDeviceData source, CAppOption oAppOption)
        {
            // oAppOption is used only by the V7.11 to V3.0 stage. The V3.0 to V2.3 stage receives
            // just the intermediate data, and no monochrome flag is involved on this path.
            return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.
                DataDataToV23(
                    DataConvertV711.UnityToUnity.V711toV30.CConvertDevice.DataDataToV30(source, oAppOption)
                    );
        }

    }
}
