/*
 * Builds V422 device objects from V719 ones. DeviceToV422 copies the device's identifying
 * properties. DataDataToV422 assembles the address book and user-authentication data by handing
 * each part to its own converter. Each source part that is null is skipped, and the destination
 * part is left as its constructor made it.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV422
{
    public class CConvertDevice
    {
        /// <summary>
        /// Copies six identity properties into a new V422 device; _Device must be non-null.
        /// </summary>
        public static DataObjectV422.CDevice DeviceToV422(DataObjectV719.CDevice _Device)
        {
            DataObjectV422.CDevice _Dest = new DataObjectV422.CDevice
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
            return _Dest;
        }

        public static DataObjectV422.Device.CDeviceData DataDataToV422(DataObjectV719.Device.CDeviceData _DeviceData, psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption)
        {
            DataObjectV422.Device.CDeviceData _DeviceDataObj = new DataObjectV422.Device.CDeviceData();

            #region アドレス帳データ
            // The Address container is always created, even when the source has no address data,
            // so callers get a non-null Address.
            _DeviceDataObj.Address = new DataObjectV422.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                // 略語
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _DeviceDataObj.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                // グループ略語
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _DeviceDataObj.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                // PCBuuton
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _DeviceDataObj.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            #endregion

            #region ユーザー認証データ
            // Authentication, unlike Address, is created only when the source has it; otherwise
            // the destination's Authentication stays as the constructor leaves it.
            if (_DeviceData.Authentication != null)
            {
                // A null setting is passed by ref, so the converter has no existing object to
                // reuse.
                DataObjectV422.Device.UserAuth.CAuthSetting _PreSetting = null;

                _DeviceDataObj.Authentication = new DataObjectV422.Device.CAuthentication();
                // _AppOption is read here, so it must be non-null whenever authentication data is
                // present.
                bool _bulk = _AppOption.BulkFunctionConvertUserSelect;
                _DeviceDataObj.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _PreSetting, _bulk);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // User conversion receives the whole application option; track conversion
                    // below receives only the collection.
                    _DeviceDataObj.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _DeviceDataObj.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                }
            }
            #endregion

            return _DeviceDataObj;
        }
    }
}
