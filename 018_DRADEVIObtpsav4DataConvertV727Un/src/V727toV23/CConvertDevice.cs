/*
 * Converts V727 device identity and device data to V23. Device data goes through V30 as an
 * intermediate step.
 */
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV30;
using DRADEVIO.bt.psa.v2.DataObjectV23;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV23
{
    public class CConvertDevice
    {
        //====================================================================
        //変換メソッド
        //====================================================================
        public static CDevice DeviceToV23(DataObjectV727.CDevice _Device)
        {
            // Six identity properties are copied one by one into a new object; nothing else from
            // the source is carried over.
            return new CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
        }

        public static v2.DataObjectV23.Device.CDeviceData DataDataToV23(v4.DataObjectV727.Device.CDeviceData source, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Device data goes to V30 first with oAppOption, then the V30 result goes to V23. The
            // option affects only the first stage, and unlike the V722→V727 path there is no
            // IsMonochrome input.
            return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v4.DataConvertV727.UnityToUnity.V727toV30.CConvertDevice.DataDataToV30(source, oAppOption));
        }
    }
}
