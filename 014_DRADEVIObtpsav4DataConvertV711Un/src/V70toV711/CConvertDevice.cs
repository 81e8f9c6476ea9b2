/*
 * Builds V711 device objects for the V70-to-V711 conversion. DevicetoV711 copies the basic
 * identity fields of a device into a new object. DataDatatoV711 takes a V70 device-data record and
 * builds its V711 form: the address part goes to the abbreviation, group and program-key
 * converters, and the authentication part goes to the auth-setting, user and track converters. The
 * application option and the IsMonochrome flag are passed on only to the authentication
 * converters.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V70toV711
{
	/// <summary>
	/// デバイスのコンバートのためのクラス
	/// </summary>
	public class CConvertDevice
	{
        /// <summary>
        /// デバイス情報 変換処理の呼出し
        /// </summary>
        /// <param name="_Device">デバイス情報 変換前情報</param>
        /// <returns>デバイス情報 変換後情報</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.CDevice DevicetoV711(DataObjectV711.CDevice _Device)
        {


            // A new object is returned, so the caller's device is not modified; only the six
            // properties below are carried over, and every other property keeps whatever the
            // constructor gives it.
            DRADEVIO.bt.psa.v4.DataObjectV711.CDevice dev = new DRADEVIO.bt.psa.v4.DataObjectV711.CDevice();
            dev.FWVersion = _Device.FWVersion;
            dev.HostAddress = _Device.HostAddress;
            dev.MacAddress = _Device.MacAddress;
            dev.ModelName = _Device.ModelName;
            dev.SysName = _Device.SysName;
            dev.SysObjectId = _Device.SysObjectId;
            
            return dev;
        }

        /// <summary>
        /// デバイスデータ情報 変換処理の呼出し
        /// </summary>
        /// <param name="_DeviceData">デバイスデータ情報 変換前情報</param>
        /// <param name="_AppOption">オプション 変換前情報</param>
        /// <param name="IsMonochrome">カラートラッキンを利用可能かどうかのフラグ</param>
        /// <returns>デバイスデータ情報 変換後情報</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.CDeviceData DataDatatoV711(
            DataObjectV70.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption,
            bool IsMonochrome)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.CDeviceData deviceData = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.CDeviceData();
            // Address is created even when the source has no Address, so the result always has a
            // non-null Address; any collection whose source is null stays at its constructed
            // value.
            deviceData.Address = new DataObjectV711.Device.CAddress();

            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    deviceData.Address.AbbrCollection = DataConvertV711.UnityToUnity.V70toV711.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    deviceData.Address.GroupAbbrCollection = DataConvertV711.UnityToUnity.V70toV711.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
				}

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    deviceData.Address.ProgramKeyCollection = DataConvertV711.UnityToUnity.V70toV711.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
				}
			}

            // Authentication is created only when the source has one; otherwise the result keeps
            // its constructed value.
            if (_DeviceData.Authentication != null)
            {
                DataObjectV711.Device.UserAuth.CAuthSetting obj = null;
                deviceData.Authentication = new DataObjectV711.Device.CAuthentication();
                // _AppOption is read only inside this branch, so it needs to be non-null only when
                // the source has authentication data.
                Boolean bulkFunc = _AppOption.BulkFunctionConvertUserSelect;
                // obj starts as null and is passed by ref; the converter's return value is what
                // gets stored.
                deviceData.Authentication.AuthSetting = DataConvertV711.UnityToUnity.V70toV711.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref obj, bulkFunc);

                if (_DeviceData.Authentication.UserCollection != null)
				{
                    deviceData.Authentication.UserCollection = DataConvertV711.UnityToUnity.V70toV711.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
				}

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    deviceData.Authentication.TrackCollection = DataConvertV711.UnityToUnity.V70toV711.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
				}
			}

			return deviceData;
		}
	}
}
