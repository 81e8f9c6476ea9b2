/*
 * Builds V79 device objects from device data in an earlier format. DevicetoV79 copies the identity
 * fields of a device into a new instance. DataDatatoV79 assembles a new V79 device data object by
 * handing the address book and authentication parts of a V66s source to per-type converters, and
 * it only fills in what the source actually carries.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using System;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V66stoV79
{
    public class CConvertDevice
    {
        /// <summary>
        /// Copies only the firmware version, host and MAC address, model name, system name and
        /// system object ID into a new object; every other member keeps the value its constructor
        /// gives it, and a null argument throws on the first property read.
        /// </summary>
        public static DataObjectV79.CDevice DevicetoV79(DataObjectV79.CDevice _Device)
        {
            DataObjectV79.CDevice _74Device = new DataObjectV79.CDevice
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
            return _74Device;
        }
        /// <summary>
        /// V66s->V79
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <param name="_AppOption"></param>
        /// <returns></returns>
        public static DataObjectV79.Device.CDeviceData DataDatatoV79(DataObjectV66s.Device.CDeviceData _DeviceData,
                                             CAppOption _AppOption,
                                             bool IsMonochrome
            )
        {
            // The Address section is created unconditionally just below, so the result always has
            // one, while Authentication stays null unless the source provides it.
            DataObjectV79.Device.CDeviceData _74DeviceData = new DataObjectV79.Device.CDeviceData();

            //アドレス帳
            _74DeviceData.Address = new DataObjectV79.Device.CAddress();
            // A null source Address, or a null collection inside it, is skipped, so the matching
            // part of the new Address keeps whatever its constructor set.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _74DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _74DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _74DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            //認証設定
            if (_DeviceData.Authentication != null)
            {
                // Starts as null and is passed by ref so ConvertItem can hand a setting back; this
                // method does not use the returned value afterwards.
                DataObjectV79.Device.UserAuth.CAuthSetting defaultAuthSetting = null;

                _74DeviceData.Authentication = new DataObjectV79.Device.CAuthentication();
                // _AppOption is only read inside this branch, so it must be non-null whenever the
                // source has an Authentication section.
                bool bulkFunctionConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect;

                // AuthSetting goes to the converter without a null check, unlike the user and
                // track collections below.
                _74DeviceData.Authentication.AuthSetting =
                    UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref defaultAuthSetting, bulkFunctionConvertUserSelect);

                //ユーザー
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    _74DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection,_AppOption,IsMonochrome);
                }

                //部門
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // Tracks receive only the monochrome flag, while the user conversion above
                    // also receives the application options.
                    _74DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }                  
                
            return _74DeviceData;
        }
    }


}
