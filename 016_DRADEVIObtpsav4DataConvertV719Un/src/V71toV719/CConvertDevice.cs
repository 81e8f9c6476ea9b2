/*
 * Builds V719 device objects from existing ones. One method copies six identification properties
 * into a new V719 CDevice. The other assembles a new V719 CDeviceData by handing the source's
 * address and authentication parts to per-type converters. Each sub-collection is converted only
 * when its source is non-null, so a missing source part leaves the matching destination member at
 * its constructor value. The app option and the monochrome flag are read only inside the
 * authentication branch, where they steer how the auth setting, the user list and the track list
 * are converted.
 */
using System;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Configuration;
using DRADEVIO.bt.psa.v4.DataObjectV71.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V71toV719
{
    /// <summary>
    /// CDeviceクラスのデータ変換処理を行うクラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// CDeviceの変換を行います
        /// </summary>
        /// <param name="_Device">変換元</param>
        /// <returns>変換後</returns>
        public static DataObjectV719.CDevice DevicetoV719(DataObjectV719.CDevice _Device)
        {
            // Returns a separate instance rather than the argument, carrying only these six
            // properties; any other member keeps the new object's initial value, and a null
            // _Device throws on the first property read.
            return new DataObjectV719.CDevice()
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
        /// CDeviceDataの変換を行います
        /// </summary>
        /// <param name="_DeviceData">値設定オブジェクト</param>
        /// <param name="_AppOption">詳細設定情報</param>
        /// <param name="IsMonochrome">モノクロ機の場合true</param>
        /// <returns>変換後</returns>
        public static DataObjectV719.Device.CDeviceData DataDatatoV719(CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {

            DataObjectV719.Device.CDeviceData _ReturnValueV719 = new DataObjectV719.Device.CDeviceData();

            // The address container is created even when the source has no address, so callers
            // always get a non-null Address; its three collections are filled only from non-null
            // source collections.
            _ReturnValueV719.Address = new DataObjectV719.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _ReturnValueV719.Address.AbbrCollection =
                        DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V71toV719.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _ReturnValueV719.Address.GroupAbbrCollection =
                        DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V71toV719.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _ReturnValueV719.Address.ProgramKeyCollection =
                        DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V71toV719.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            if (_DeviceData.Authentication != null)
            {
                // Passed by ref to ConvertItem, but nothing here reads it afterwards; only the
                // returned setting is stored in the result.
                DataObjectV719.Device.UserAuth.CAuthSetting _AuthSetting = null;
                // Authentication is created only when the source has one; otherwise the result
                // keeps whatever Authentication the CDeviceData constructor gave it.
                _ReturnValueV719.Authentication = new DataObjectV719.Device.CAuthentication();
                // This option is read only when authentication data exists, so _AppOption must be
                // non-null in that case or this line throws.
                bool blBoolean = _AppOption.BulkFunctionConvertUserSelect;
                _ReturnValueV719.Authentication.AuthSetting =
                    DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V71toV719.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _AuthSetting, blBoolean);

                // Users are converted with both the app option and the monochrome flag, while
                // tracks get only the monochrome flag.
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    _ReturnValueV719.Authentication.UserCollection =
                        DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V71toV719.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _ReturnValueV719.Authentication.TrackCollection =
                        DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V71toV719.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }

            return _ReturnValueV719;
        }

    }
}
