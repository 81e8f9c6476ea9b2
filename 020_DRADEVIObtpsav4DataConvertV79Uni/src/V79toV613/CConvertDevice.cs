/*
 * Converts 7.9 device objects into 6.13 ones. DevicetoV613 copies six identity fields of the
 * device. DataDatatoV613 builds new 6.13 device data by handing each part that is present to the
 * matching converter in the V79toV613 Address and UserAuth namespaces. The application options are
 * passed to the user-authentication converters, and the monochrome flag only to the track
 * converter.
 */
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using DRADEVIO.bt.psa.v4.DataObjectV613;
using DRADEVIO.bt.psa.v4.DataObjectV613.Device;
using DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV613
{
    public class CConvertDevice
    {
        #region CDevice Member

        /// <summary>
        /// 7.9 => 6.13 Convert CDevice
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV613.CDevice DevicetoV613(
            DRADEVIO.bt.psa.v4.DataObjectV79.CDevice _Device)
        {
            // Only the six identity fields listed are carried over; all other members of the new
            // 6.13 device keep their initial values.
            return new DRADEVIO.bt.psa.v4.DataObjectV613.CDevice()
            {
                FWVersion = _Device.FWVersion, HostAddress = _Device.HostAddress, MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName, SysName = _Device.SysName, SysObjectId = _Device.SysObjectId,
            };
        }
        #endregion CDevice Member

        #region CDeviceData Member

        /// <summary>
        /// 7.9 => 6.13 Convert CDeviceData
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <param name="_AppOption"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData DataDatatoV613(
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData _DeviceData, CAppOption _AppOption,
            Boolean IsMonochrome)
        {
            DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData _DeviceDatatoV613 =
                new DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData();

            // An Address object is always created, even when the source has none, so the result
            // always has an address part, whose collections may stay unset.
            _DeviceDatatoV613.Address = new DRADEVIO.bt.psa.v4.DataObjectV613.Device.CAddress();

            // Each address collection is converted only when the source has it; a missing one
            // keeps whatever value the new CAddress starts with.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _DeviceDatatoV613.Address.AbbrCollection =
                        DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV613.Address.CAbbr.CreateCollection(
                            _DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _DeviceDatatoV613.Address.GroupAbbrCollection =
                        DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV613.Address.CGroupAbbr.Convert(
                            _DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _DeviceDatatoV613.Address.ProgramKeyCollection =
                        DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV613.Address.CProgramKey.Convert(
                            _DeviceData.Address.ProgramKeyCollection);
                }
            }

            // Authentication is created only when the source has it, so it stays unset on the
            // result otherwise; _AppOption is read only inside this branch.
            if (_DeviceData.Authentication != null)
            {
                // Passed by ref while still null, so the converter gets no existing object to
                // fill.
                CAuthSetting _CauthSetting = null;

                _DeviceDatatoV613.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV613.Device.CAuthentication();
                // Only this one option is passed to the auth-setting converter; the user and track
                // converters receive the whole option object.
                var opt = _AppOption.BulkFunctionConvertUserSelect;
                _DeviceDatatoV613.Authentication.AuthSetting =
                    DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV613.UserAuth.CAuthSetting
                        .ConvertItem(_DeviceData.Authentication.AuthSetting,
                            ref _CauthSetting, opt);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    _DeviceDatatoV613.Authentication.UserCollection =
                        DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV613.UserAuth.CUser
                            .CreateCollection(
                                _DeviceData.Authentication.UserCollection, _AppOption);
                }

                // The only place IsMonochrome is used is the track conversion.
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _DeviceDatatoV613.Authentication.TrackCollection =
                        DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV613.UserAuth.CTrack
                            .CreateCollection(
                                _DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }
            }

            return _DeviceDatatoV613;
        }
        #endregion CDeviceData Member
    }
}
