/*
 * Converts V716 device objects into their V53 counterparts. DeviceToV53 copies six identity fields
 * into a new object. DataDataToV53 builds a new device-data object and fills its address part,
 * plus its authentication part when the source has one. It hands each non-null source collection
 * to the V53 converter for that kind of entry, and passes the application options and the
 * monochrome flag down to the user and track converters.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV53;
using DRADEVIO.bt.psa.v4.DataObjectV53.Device;
using DRADEVIO.bt.psa.v4.DataObjectV716;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV53
{
    public class CConvertDevice
    {
        #region パブリック メソッド
        /// <summary>
        /// Precondition: _Device is non-null. The six fields are assigned as they are, with no
        /// conversion, and any V53 property not listed keeps its constructor default.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV53.CDevice DeviceToV53(DRADEVIO.bt.psa.v4.DataObjectV716.CDevice _Device)
        {
            return new DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId,
            };
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData DataDataToV53(DRADEVIO.bt.psa.v4.DataObjectV716.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData _DeviceDataV53 = new DataObjectV53.Device.CDeviceData();


            #region CAddress
            // The Address object is created even when the source has none, so the result always
            // carries an Address. Each of its collections keeps whatever the V53 constructor sets
            // unless the matching source collection is non-null.
            _DeviceDataV53.Address = new DataObjectV53.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _DeviceDataV53.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV53.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _DeviceDataV53.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV53.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _DeviceDataV53.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV53.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            #endregion

            #region CAuthentication
            // Authentication is created only when the source has one, and _AppOption is read only
            // inside this branch.
            if (_DeviceData.Authentication != null)
            {
                _DeviceDataV53.Authentication = new DataObjectV53.Device.CAuthentication();

                // This starts as null and is passed by ref, so ConvertItem receives no existing
                // target. Its return value is what gets stored.
                DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting _AuthSetting = null;
                bool IsSelectUserAndTrack = _AppOption.BulkFunctionConvertUserSelect;
                _DeviceDataV53.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV53.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _AuthSetting, IsSelectUserAndTrack);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    _DeviceDataV53.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV53.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _DeviceDataV53.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV53.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }

            }
            #endregion

            return _DeviceDataV53;
        }
        #endregion


    }
}
