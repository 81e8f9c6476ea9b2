/*
 * Maps a V711 device record and its device data onto the V42 object model. DeviceToV42 copies six
 * identity fields into a new CDevice. DataDataToV42 builds a new CDeviceData and hands each
 * non-null address and authentication collection to the matching converter. It passes the caller's
 * CAppOption on to the authentication steps, and collections that are null in the source are never
 * assigned.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV42
{
    using System;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataObjectV42;
    using DRADEVIO.bt.psa.v4.DataObjectV42.Device;
    using DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth;

    /// DataObjectV711のCDeviceからDataObjectV42のCDeviceへ変換するクラス
    public class CConvertDevice
    {
        #region == DeviceToV42 ==
        /// CDeviceをV42に変換
        /// 変換元Devic
        /// 変換後のV42のDelice
        public static CDevice DeviceToV42(DRADEVIO.bt.psa.v4.DataObjectV711.CDevice _Device)
        {
            // Only these six properties are copied; every other CDevice property keeps the value
            // its parameterless construction gives it.
            return new CDevice
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
        }
        #endregion

        #region == DataDataToV42 ==
        /// CDataDataをV42に変換
        /// 変換元DataData
        /// 変換後のV42のDataData
        public static CDeviceData DataDataToV42(DRADEVIO.bt.psa.v4.DataObjectV711.Device.CDeviceData _DeviceData, CAppOption _AppOption)
        {
            CDeviceData DeviceData = new CDeviceData();
            // The address container is created even when the source has no Address, so the result
            // always has a non-null Address whose collections are filled only from non-null source
            // collections.
            DeviceData.Address = new CAddress();

            // NULLをロードするとエラーで退避してしまうので、nullは非対応にしておく
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // Authentication is built only when the source has one; otherwise
            // DeviceData.Authentication is left as CDeviceData's construction sets it.
            if (_DeviceData.Authentication != null)
            {
                CAuthSetting DefaultAuthSetting = null;
                DeviceData.Authentication = new CAuthentication();
                // _AppOption is dereferenced here, so it must be non-null whenever the source
                // carries Authentication; its bulk user-select flag is forwarded to the
                // AuthSetting conversion and the whole option object to the user conversion.
                bool canBulkConvertUser = _AppOption.BulkFunctionConvertUserSelect;
                DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref DefaultAuthSetting, canBulkConvertUser);

                // NULLをロードするとエラーで退避してしまうので、nullは非対応にしておく
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                }
            }

            return DeviceData;
        }
        #endregion
    }
}
