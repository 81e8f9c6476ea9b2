/*
 * Converts a device's stored data from the V63 object model into the V77 model. It also provides a
 * field copy for the V77 device header. DataDatatoV77 builds a new V77 CDeviceData and fills its
 * address book and user authentication sections. It does this by passing each non-null source
 * collection to the matching converter in the V63toV77 namespace. The application options and the
 * monochrome flag go down to the user and track converters. Source sections that are absent leave
 * the result's section unassigned, except the address container, which is always created.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth;


namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V63toV77
{
	public class CConvertDevice
	{
        #region staticメソッドの定義

        //--------------------------------------------------------------------------
        //デバイス情報のバージョンアップ変換
        //--------------------------------------------------------------------------
        /// <summary>
        /// デバイス基本情報のバージョンアップ変換
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.CDevice DevicetoV77(
            DRADEVIO.bt.psa.v4.DataObjectV77.CDevice _Device)
        {
            // Returns a fresh object with only these six properties copied. Every other property
            // of the result keeps what the CDevice constructor gives it, so a property added to
            // CDevice is not carried over unless it is added here.
            return new DRADEVIO.bt.psa.v4.DataObjectV77.CDevice()
            {
                FWVersion     = _Device.FWVersion,
                HostAddress   = _Device.HostAddress,
                MacAddress    = _Device.MacAddress,
                ModelName     = _Device.ModelName,
                SysName       = _Device.SysName,
                SysObjectId   = _Device.SysObjectId
            };
        }

        //--------------------------------------------------------------------------
        //デバイス情報のバージョンアップ変換
        //--------------------------------------------------------------------------
        /// <summary>
        /// デバイス情報のバージョンアップ変換
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <param name="_AppOption"></param>
        /// <param name="IsMonochrome">モノクロタイプの機種かフラグ</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.CDeviceData DataDatatoV77(
            DRADEVIO.bt.psa.v4.DataObjectV63.Device.CDeviceData _DeviceData, 
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption,
            bool IsMonochrome)
        {
            // _DeviceData must be non-null, because its members are read below without a check.
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.CDeviceData _DeviceDataObject = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.CDeviceData();

            // The address container is created even when the source has no address data, so the
            // result's Address is never null. Its three collections are filled only from source
            // collections that exist.
            _DeviceDataObject.Address = new CAddress();
            // When the source Address is null, all three collections keep whatever the new
            // CAddress set them to.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _DeviceDataObject.Address.AbbrCollection =
                        V63toV77.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _DeviceDataObject.Address.GroupAbbrCollection =
                        V63toV77.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _DeviceDataObject.Address.ProgramKeyCollection =
                        V63toV77.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            // Authentication is assigned only when the source has it; otherwise the result keeps
            // what the new CDeviceData set. _AppOption is read only inside this branch, so it must
            // be non-null whenever authentication data is present.
            if (_DeviceData.Authentication != null)
            {
                DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CAuthSetting _CAuthSetting = null;

                _DeviceDataObject.Authentication = new CAuthentication();

                // ----- ver3.1以降暫定対応 Start -----
                bool _BulkFunctionConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect;

                // AuthSetting is converted without a null check on the source setting.
                // _CAuthSetting starts null and is passed by reference, together with the
                // bulk-function user-select option taken from the application options.
                _DeviceDataObject.Authentication.AuthSetting = V63toV77.UserAuth.CAuthSetting.
                        ConvertItem(_DeviceData.Authentication.AuthSetting, ref _CAuthSetting, _BulkFunctionConvertUserSelect);
                // ----- ver3.1以降暫定対応 End -----

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // ----- ver3.0以降暫定対応 Start -----
                    _DeviceDataObject.Authentication.UserCollection =
                        V63toV77.UserAuth.CUser.
                        CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                    // ----- ver3.0以降暫定対応 End -----
                }
                // Track records get the monochrome flag but, unlike user records, not the
                // application options.
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // ----- ver3.0以降暫定対応 Start -----
                    _DeviceDataObject.Authentication.TrackCollection =
                        V63toV77.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                    // ----- ver3.0以降暫定対応 End -----
                }
            }

            return _DeviceDataObject;
        }

        #endregion
    }
}
