/*
 * Converts a V79 device object and its device data into their V70 counterparts. DevicetoV70 copies
 * the device's identity fields by hand. DataDatatoV70 builds a new V70 device data object and
 * passes each present address collection to CAbbr, CGroupAbbr and CProgramKey. It passes the
 * authentication setting, user collection and track collection to CAuthSetting, CUser and CTrack.
 * Any source part that is null is skipped, and the matching V70 part is left as its new object
 * holds it.
 */
using System;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV70.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV70.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV70
{
	/// <summary>
	/// CDevice を変換するコンバータークラス
	/// </summary>
	public class CConvertDevice
	{
		#region パブリックメソッド
		/// <summary>
		/// CDeviceのみを変換を行います
		/// </summary>
		/// <param name="_Device">変換の対象となるCDevice</param>
		/// <returns>V70のCDevice</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV70.CDevice DevicetoV70(DRADEVIO.bt.psa.v4.DataObjectV79.CDevice _Device)
		{
			// Only the six identity values below are copied. Every other member of the V70 CDevice
			// keeps the value its constructor gives it. _Device must be non-null.
			DRADEVIO.bt.psa.v4.DataObjectV70.CDevice cDevice = new DRADEVIO.bt.psa.v4.DataObjectV70.CDevice();

			cDevice.FWVersion = _Device.FWVersion;
			cDevice.HostAddress = _Device.HostAddress;
			cDevice.MacAddress = _Device.MacAddress;
			cDevice.ModelName = _Device.ModelName;
			cDevice.SysName = _Device.SysName;
			cDevice.SysObjectId = _Device.SysObjectId;
			return cDevice;
		}

		/// <summary>
		/// DataObjectV79.Device.CDeviceDataを変換を行います
		/// </summary>
		/// <param name="_DeviceData">変換の対象となるDataObjectV79.Device.CDeviceData</param>
		/// <param name="_AppOption">アプリケーションオプション情報</param>
		/// <returns>V70 V70.Device.CDeviceData</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV70.Device.CDeviceData DataDatatoV70(DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData _DeviceData, CAppOption _AppOption, Boolean IsMonochrome)
		{
			// The Address holder is created even when the source has no address data, so the
			// result always carries an Address object and only its three collections depend on the
			// source.
			DRADEVIO.bt.psa.v4.DataObjectV70.Device.CDeviceData tmpDeviceData = new DRADEVIO.bt.psa.v4.DataObjectV70.Device.CDeviceData();

			//アドレス帳情報
			tmpDeviceData.Address = new DRADEVIO.bt.psa.v4.DataObjectV70.Device.CAddress();

			//ADDRESS_bug13342に対応
			if (_DeviceData.Address != null)
			{
				// Each collection is converted only when present. A null source collection leaves
				// the V70 collection as the new CAddress holds it.
				if (_DeviceData.Address.AbbrCollection != null)
				{
					tmpDeviceData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
				}

				if (_DeviceData.Address.GroupAbbrCollection != null)
				{
					tmpDeviceData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
				}
				if (_DeviceData.Address.ProgramKeyCollection != null)
				{
					tmpDeviceData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
				}

			}//ADDRESS_bug13342ここまで

			// 内部情報
			if( _DeviceData.Authentication != null )
			{
				// auth starts as null and is passed by ref. Only the returned value is stored, and
				// auth is not read afterwards.
				DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CAuthSetting auth = null;
				tmpDeviceData.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV70.Device.CAuthentication();
				// _AppOption is dereferenced in this branch, so it must be non-null whenever the
				// source carries Authentication data.
				tmpDeviceData.Authentication.AuthSetting = CAuthSetting.ConvertItem(
					_DeviceData.Authentication.AuthSetting,
					ref auth,
					_AppOption.BulkFunctionConvertUserSelect );
				//内部ユーザ対応
				// ユーザーアカウント
				if( _DeviceData.Authentication.UserCollection != null )
				{
					tmpDeviceData.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption );
				}

				// 部門アカウント
				if( _DeviceData.Authentication.TrackCollection != null )
				{
					// IsMonochrome is used only here, for the track accounts.
					tmpDeviceData.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome );
				}
			}

			// When the source has no Authentication, the result's Authentication stays as the new
			// CDeviceData left it.
			return tmpDeviceData;
		}
		#endregion
	}
}
