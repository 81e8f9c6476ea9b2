/*
 * Builds V79 device objects: DevicetoV79 copies six identity fields of a device into a fresh
 * object, and DataDatatoV79 assembles a V79 device data set from old device data by handing each
 * address and authentication part to the converters reached through the OldUnity alias.
 * DataDatatoV79 creates each target container itself and assigns the converted collections into
 * it. A source collection that is null is skipped, leaving the target's own default value in
 * place.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV60;
using DRADEVIO.bt.psa.v4.DataObjectV60.Device;
using NewDataObject = DRADEVIO.bt.psa.v4.DataObjectV79;
using NewDevice = DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using NewUnity = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V60toV79;
using OldDataObject = DRADEVIO.bt.psa.v4.DataObjectV60;
using OldDevice = DRADEVIO.bt.psa.v4.DataObjectV60.Device;
using OldUnity = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V60toV79;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V60toV79
{
    public class CConvertDevice
    {
        /// <summary>
        /// The method takes and returns the same V79 device type. The result is a new instance that
        /// shares only the six copied property values, and _Device must not be null.
        /// </summary>
        public static NewDataObject.CDevice DevicetoV79(NewDataObject.CDevice _Device)
        {
            NewDataObject.CDevice _Result = new NewDataObject.CDevice();

            _Result.FWVersion = _Device.FWVersion;
            _Result.HostAddress = _Device.HostAddress;
            _Result.MacAddress = _Device.MacAddress;
            _Result.ModelName = _Device.ModelName;
            _Result.SysName = _Device.SysName;
            _Result.SysObjectId = _Device.SysObjectId;

            return _Result;
        }

        public static NewDevice.CDeviceData DataDatatoV79(OldDevice.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            NewDevice.CDeviceData _result = new NewDevice.CDeviceData();

            // The address container is created even when the source has no Address, so the result
            // always carries a CAddress, though its collections may be left at their defaults.
            _result.Address = new NewDevice.CAddress();

            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _result.Address.AbbrCollection = OldUnity.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _result.Address.GroupAbbrCollection = OldUnity.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _result.Address.ProgramKeyCollection = OldUnity.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            if (_DeviceData.Authentication != null)
            {
                // This starts as null and is passed by ref into ConvertItem; the value stored on
                // the result is the setting that ConvertItem returns.
                NewDevice.UserAuth.CAuthSetting _AuthSetting = null;
                _result.Authentication = new NewDevice.CAuthentication();
                // _AppOption is read only inside this branch, so when there is no Authentication
                // the option is never touched.
                bool _IsUserSelect = _AppOption.BulkFunctionConvertUserSelect;
                // AuthSetting is converted unconditionally; only the user and track collections
                // below are guarded by null checks.
                _result.Authentication.AuthSetting = OldUnity.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _AuthSetting, _IsUserSelect);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    _result.Authentication.UserCollection = OldUnity.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _result.Authentication.TrackCollection = OldUnity.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }

            return _result;
        }
    }
}
