/*
 * Converts a V53 device record into its V719 form. DevicetoV719 copies only the six identity
 * fields of a CDevice into a new object. DataDatatoV719 builds a new CDeviceData and passes each
 * part of the source to its own converter: first the address book's abbreviation, group and
 * program-key lists, then the authentication setting, users and tracks. Any sub-list missing from
 * the source is skipped, so the new V719 object keeps whatever its constructor set for it.
 */
#define TRACE

using System;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

using DRADEVIO.bt.psa.v4.DataObjectV53.Device;
using DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common;

using DRADEVIO.bt.psa.v4.DataObjectV719.Device;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

using DataObjectSource = DRADEVIO.bt.psa.v4.DataObjectV53;
using DataObjectDest = DRADEVIO.bt.psa.v4.DataObjectV719;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V53toV719
{
    /// <summary>
    /// CConvertDevice の概要の説明です
    /// </summary>
    public class CConvertDevice
    {
        #region CDeviceのみコンバート (BulkFunctionと統合するとき用)
        /// <summary>
        /// [CDevice] --> [CDevice]
        /// </summary>
        public static DataObjectDest.CDevice DevicetoV719(
            DataObjectSource.CDevice _Device)
        {
            // Builds a new V719 object rather than filling one passed in. A null _Device throws
            // NullReferenceException on the first property read.
            return (new DataObjectDest.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            });
        }
        #endregion

        /// <summary>
        /// [CDeviceData] --> [CDeviceData]
        /// </summary>
        public static DataObjectDest.Device.CDeviceData DataDatatoV719(
            DataObjectSource.Device.CDeviceData _DeviceData,
            CAppOption _AppOption,
            bool IsMonochrome
            )
        {
            // Starts null and is handed by ref to the authentication-setting converter. Nothing
            // after that call reads it.
            DataObjectDest.Device.UserAuth.CAuthSetting dest = null;

            // The result is always a new object. The source's Address and Authentication parts are
            // read but never reused in the result.
            DataObjectDest.Device.CDeviceData DeviceData = new DataObjectDest.Device.CDeviceData();

            #region Addressの変換
            // CAddress
            DeviceData.Address = new DataObjectDest.Device.CAddress();
            // The V719 Address object is created before this check, so the result always carries
            // an Address even when the source has none. Its lists then keep the values the new
            // object starts with.
            if (_DeviceData.Address != null)
            {
                // Each list goes to its own converter only when the source list is non-null, so a
                // null source list is never passed on.
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    DeviceData.Address.AbbrCollection =
                        Address.CAbbr.CreateCollection(
                           _DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    DeviceData.Address.GroupAbbrCollection =
                        Address.CGroupAbbr.Convert(
                           _DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    DeviceData.Address.ProgramKeyCollection =
                        Address.CProgramKey.Convert(
                           _DeviceData.Address.ProgramKeyCollection);
                }
            }
            #endregion
            #region Authenticationの变换
            // CAuthtication
            if (_DeviceData.Authentication != null)
            {
                // Unlike Address, Authentication is created only when the source has one.
                // Otherwise the result keeps what the CDeviceData constructor set.
                DeviceData.Authentication = new DataObjectDest.Device.CAuthentication();
                // _AppOption is dereferenced only inside this branch. A null option therefore goes
                // unnoticed when the source has no Authentication, but throws
                // NullReferenceException here when it does.
                bool B_BulkFunctionConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect;
                // Within this branch the auth setting is always converted, with no null check on
                // the source AuthSetting. How a null setting is treated is left to the converter.
                DeviceData.Authentication.AuthSetting =
                    UserAuth.CAuthSetting.ConvertItem(
                        _DeviceData.Authentication.AuthSetting,
                        ref dest,
                        B_BulkFunctionConvertUserSelect
                        );

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Users receive the whole option object plus IsMonochrome, while the track
                    // converter below receives only IsMonochrome.
                    DeviceData.Authentication.UserCollection =
                       UserAuth.CUser.CreateCollection(
                           _DeviceData.Authentication.UserCollection,
                           _AppOption,
                           IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    DeviceData.Authentication.TrackCollection =
                       UserAuth.CTrack.CreateCollection(
                           _DeviceData.Authentication.TrackCollection,
                           IsMonochrome);
                }

            }
            #endregion

            return (DeviceData);
        }
    }
}
