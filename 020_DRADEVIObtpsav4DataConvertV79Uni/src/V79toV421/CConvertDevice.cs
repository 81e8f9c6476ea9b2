/*
 * Converts V7.9 device objects into their V4.2.1 form. DeviceToV421 copies a fixed set of identity
 * fields into a new object. DataDataToV421 builds a new data object and passes each part to the
 * matching converter: the address book through the Address converters, and authentication through
 * the UserAuth converters. A part is converted only when its source is non-null; otherwise the
 * target part keeps whatever the V4.2.1 constructor set. The application options reach only the
 * authentication path.
 */
using System;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV421
{
    /// <summary>
    /// V7.9からV4.2.1への変換クラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// 本体部バージョン変換
        /// </summary>
        /// <param name="_Device">V7.9本体部</param>
        /// <returns>V4.2.1本体部</returns>
        public static DataObjectV421.CDevice DeviceToV421(DataObjectV79.CDevice _Device)
        {
            // Only these six fields are carried over, so every other property of the V4.2.1 device
            // keeps its constructor default; a null _Device throws NullReferenceException here.
            return new DataObjectV421.CDevice()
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
        /// データ部バージョン変換
        /// </summary>
        /// <param name="_DeviceData">V7.9データ部</param>
        /// <returns>V4.2.1データ部</returns>
        public static DataObjectV421.Device.CDeviceData DataDataToV421(
            DataObjectV79.Device.CDeviceData _DeviceData,
            v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption)
        {
            // The result is always a new object, so the caller never gets the source instance
            // back.
            DataObjectV421.Device.CDeviceData tRetData = new DataObjectV421.Device.CDeviceData();
            //
            // アドレス帳
            tRetData.Address = new DataObjectV421.Device.CAddress();
            // The address container is created before this check, so the result always has a
            // non-null Address even when the V7.9 data has none; its collections then stay as the
            // constructor left them.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    tRetData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    tRetData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    tRetData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            //
            // ユーザ認証管理
            if (_DeviceData.Authentication != null)
            {
                // WorkSetting starts null, so the setting converter is not handed an existing
                // target object, and its value after the call is not used in this method.
                DataObjectV421.Device.UserAuth.CAuthSetting WorkSetting = null;
                tRetData.Authentication = new DataObjectV421.Device.CAuthentication();
                // ユーザー認証設定
                bool blBulkConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect;
                // AuthSetting is passed without the null check that the user and track collections
                // get, so the converter receives whatever the source holds, null included.
                tRetData.Authentication.AuthSetting =
                    UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref WorkSetting, blBulkConvertUserSelect);
                // ユーザー認証：ユーザ
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // The user converter also receives the whole option object, whereas the track
                    // converter below does not.
                    tRetData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                // ユーザー認証：部門
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    tRetData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                }
            }
            // Authentication stays at its constructor value when the source has none, because
            // nothing above assigns it in that case.
            return tRetData;
        }
    }
}
