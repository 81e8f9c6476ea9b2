/*
 * Converts a V719 device and its device data into the V512s data objects. Devicetov512s copies six
 * identity fields into a new object. DataDatatov512s builds a new device-data object and hands
 * each non-null address and authentication part to the matching converter in the V512s Address and
 * UserAuth namespaces, passing the application option to the authentication side. A part absent in
 * the source is skipped rather than converted, so the result holds only what the source carried.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV512s.Address;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV512s.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV512s.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV512s
{
    public class CConvertDevice
    {
        /// <summary>
        /// Deviceデータを変換します。v7→v512S
        /// </summary>
        public static DataObjectV512s.CDevice Devicetov512s(DataObjectV719.CDevice _Device)
        {
            // Built in one object initializer, so a null source throws before anything is
            // returned; no device fields beyond these six are carried over.
            return new DataObjectV512s.CDevice { FWVersion = _Device.FWVersion,
                                                 HostAddress = _Device.HostAddress,
                                                 MacAddress = _Device.MacAddress,
                                                 ModelName = _Device.ModelName,
                                                 SysName = _Device.SysName,
                                                 SysObjectId = _Device.SysObjectId
            };
         }

        /// <summary>
        /// DeviceDataデータを変換します。v7→v512S
        /// </summary>
        public static CDeviceData DataDatatov512s(DataObjectV719.Device.CDeviceData _DeviceData, CAppOption _AppOption)
        {
            CDeviceData _DeviceDataV512 = new CDeviceData();

            //Address情報の変換
            _DeviceDataV512.Address = new DataObjectV512s.Device.CAddress();
            // The destination address is created even when the source has none, so the result
            // always carries an address object, empty in that case. Each collection is converted
            // only when present and otherwise keeps the new object's default.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _DeviceDataV512.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _DeviceDataV512.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _DeviceDataV512.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            //認証情報の変換
            if (_DeviceData.Authentication != null)
            {
                // Unlike the address, authentication is created only when the source has it, and
                // _AppOption is read only on this path.
                _DeviceDataV512.Authentication = new DataObjectV512s.Device.CAuthentication();
                DataObjectV512s.Device.UserAuth.CAuthSetting v5AuthSetting = null;
                // The user-selection flag from the application option decides how the setting
                // converter runs; the ref argument starts as null.
                bool bExecute = _AppOption.BulkFunctionConvertUserSelect;
                _DeviceDataV512.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting,
                                                                                          ref v5AuthSetting, bExecute);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    _DeviceDataV512.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _DeviceDataV512.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                }
            }

            return _DeviceDataV512;
        }
    }
}
