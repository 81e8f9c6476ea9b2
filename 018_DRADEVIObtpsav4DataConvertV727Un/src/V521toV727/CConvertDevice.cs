/*
 * Converts one device's V521 data objects into their V727 counterparts. DevicetoV727 copies the
 * device's identity fields. DataDatatoV727 builds a new V727 device-data object and fills its
 * address and authentication sections by passing each source collection to the matching V521toV727
 * converter class. Sections and collections that the source lacks are skipped rather than created,
 * except the Address container, which is always created. Both methods are static and keep no state
 * between calls.
 */
using System;
using System.Text;

using KMDEV = DRADEVIO.bt.psa.v4.DataObjectV727;
using CD2 = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;

using KMDEVF = DRADEVIO.bt.psa.v4.DataObjectV727.Device;
using KMV521 = DRADEVIO.bt.psa.v4.DataObjectV521;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V521toV727
{
    public class CConvertDevice
    {

        /// <summary>
        /// 機器情報データ変換
        /// </summary>
        /// <param name="_Device">変換前データ</param>
        /// <returns>変換後データ</returns>
        /// <remarks>[Create 2012/02/20] </remarks>
        /// <remarks>[Update 2012/02/20] </remarks>
        public static KMDEV.CDevice DevicetoV727(KMV521.CDevice _Device)
        {
            // Only these six properties are carried over, and a null _Device throws before any
            // object is built.
            return new KMDEV.CDevice
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
        }

        /// <summary>
        /// 実データ変換
        /// </summary>
        /// <param name="_DeviceData">変換前データ</param>
        /// <param name="_AppOption">データ作成時に設定されていたアプリオプション</param>
        /// <returns>変換後データ</returns>
        /// <remarks>[Create 2012/02/20] </remarks>
        /// <remarks>[Update 2012/10/03] </remarks>
        public static KMDEV.Device.CDeviceData DataDatatoV727(KMV521.Device.CDeviceData _DeviceData, CD2.AppOption.CAppOption _AppOption, bool IsMonochrome)
        {
            KMDEV.Device.CDeviceData _DeviceDataV727 = new KMDEV.Device.CDeviceData();

            // The address container is created before the null check, so the result always has an
            // Address object even when the source has none; its three collections stay unset in
            // that case.
            _DeviceDataV727.Address = new KMDEV.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                // 短縮
                {
                    if (_DeviceData.Address.AbbrCollection != null)
                    {
                        _DeviceDataV727.Address.AbbrCollection = V521toV727.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                    }
                    if (_DeviceData.Address.GroupAbbrCollection != null)
                    {
                        _DeviceDataV727.Address.GroupAbbrCollection = V521toV727.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                    }
                    if (_DeviceData.Address.ProgramKeyCollection != null)
                    {
                        _DeviceDataV727.Address.ProgramKeyCollection = V521toV727.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                    }
                }
            }
            // 認証
            if (_DeviceData.Authentication != null)
            {
                KMDEVF.UserAuth.CAuthSetting _DestData = null;

                _DeviceDataV727.Authentication = new KMDEVF.CAuthentication();
                // _DestData starts as null and is passed by ref, so ConvertItem gets no existing
                // target to overwrite. AuthSetting itself is converted without a null check,
                // unlike the two collections below.
                _DeviceDataV727.Authentication.AuthSetting = V521toV727.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _DestData);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // The application option and the monochrome flag both go to the user
                    // conversion; the track conversion below receives only the monochrome flag.
                    _DeviceDataV727.Authentication.UserCollection = V521toV727.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _DeviceDataV727.Authentication.TrackCollection = V521toV727.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            // When the source has no Authentication, the result's Authentication keeps whatever
            // the new CDeviceData object starts with.
            return _DeviceDataV727;
        }

    }
}
