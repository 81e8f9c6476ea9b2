/*
 * Builds V719 device objects from source device data. DevicetoV719 copies six identity properties
 * into a fresh CDevice. DataDatatoV719 assembles a new CDeviceData by handing each non-null
 * address-book and authentication part to its converter in the V66stoV719 namespace and attaching
 * the results. Parts that are null in the source are not assigned. The app options and the
 * monochrome flag are used only in the authentication branch.
 */
using System;
using V66S = DRADEVIO.bt.psa.v4.DataObjectV66s;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V66stoV719.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.RWDir;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V66toV719.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V66stoV719
{
    public class CConvertDevice
    {

        #region Public Constructors

        #endregion

        #region Public Methods

        /// <summary>
        /// V66データ → V719データ
        /// </summary>
        /// <param name="_Device"> 変換元データ </param>
        /// <returns> 変換データ </returns>
        public static V719.CDevice DevicetoV719(V719.CDevice _Device)
        {
            // 変換先
            V719.CDevice _Dest = new V719.CDevice();

            // Only these six properties are copied. Every other member of the result keeps
            // whatever a new CDevice starts with, and the source object is only read.
            _Dest.FWVersion         = _Device.FWVersion;
            _Dest.HostAddress       = _Device.HostAddress;
            _Dest.MacAddress        = _Device.MacAddress;
            _Dest.ModelName         = _Device.ModelName;
            _Dest.SysName           = _Device.SysName;
            _Dest.SysObjectId       = _Device.SysObjectId;

            return _Dest;
        }
        
        /// <summary>
        /// 変換
        /// </summary>
        /// <param name="_DeviceData">変換元</param>
        /// <param name="_AppOption">各種仕様Key</param>
        /// <param name="IsMonochrome">機体がモノクロ・２値機か</param>
        /// <returns></returns>
        public static V719.Device.CDeviceData DataDatatoV719(V66S.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            V719.Device.CDeviceData _DestDeviceData = new V719.Device.CDeviceData();

            // Address is created even when the source has no address data, so the result always
            // carries a non-null Address. Its collections stay as constructed whenever the
            // matching source collection is null.
            _DestDeviceData.Address = new V719.Device.CAddress();

            // _DeviceData is dereferenced here without a check, so the caller must not pass null.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _DestDeviceData.Address.AbbrCollection = V66stoV719.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _DestDeviceData.Address.GroupAbbrCollection = V66stoV719.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _DestDeviceData.Address.ProgramKeyCollection = V66stoV719.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // Unlike Address, Authentication is created only when the source has one; otherwise
            // the result's Authentication stays as constructed. _AppOption is dereferenced only
            // inside this branch, so it is needed only when authentication data is present.
            if (_DeviceData.Authentication != null)
            {
                // _Temp starts as null and is passed by ref to the auth-setting converter. The
                // converter's return value, not _Temp, becomes AuthSetting, and _Temp is not read
                // again.
                V719.Device.UserAuth.CAuthSetting _Temp = null;
                _DestDeviceData.Authentication = new V719.Device.CAuthentication();
                bool _isConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect;
                // AuthSetting is passed on without the null check that the collections below get.
                _DestDeviceData.Authentication.AuthSetting = V66stoV719.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _Temp, _isConvertUserSelect);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    _DestDeviceData.Authentication.UserCollection = V66stoV719.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // Track records receive only the monochrome flag, not the app options that the
                    // user conversion gets.
                    _DestDeviceData.Authentication.TrackCollection = V66stoV719.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection,IsMonochrome);
                }

            }

            return _DestDeviceData;
        }
        #endregion
    }
}
