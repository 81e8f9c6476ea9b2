/*
 * Builds V401 device objects from V79 ones. DeviceToV401 copies six identification properties.
 * DataDataToV401 assembles the address and authentication parts by handing each V79 section that
 * is not null to the matching V79toV401 converter and skipping sections that are null.
 */
using System;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV401
{
	public class CConvertDevice
	{
		/// <summary>
		/// V79データオブジェクトをV401データオブジェクトに変換
		/// </summary>
		/// <param name="_Device">変換元</param>
		/// <returns>変換データ</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV401.CDevice DeviceToV401(DRADEVIO.bt.psa.v4.DataObjectV79.CDevice _Device)
		{

			// Only these six properties are carried over; any other CDevice member keeps whatever
			// the new V401 object starts with.
			DRADEVIO.bt.psa.v4.DataObjectV401.CDevice Device = new DRADEVIO.bt.psa.v4.DataObjectV401.CDevice();

			Device.FWVersion = _Device.FWVersion;
			Device.HostAddress = _Device.HostAddress;
			Device.MacAddress = _Device.MacAddress;
			Device.ModelName = _Device.ModelName;
			Device.SysName = _Device.SysName;
			Device.SysObjectId = _Device.SysObjectId;

			return Device;

		}

		/// <summary>
		/// V79データオブジェクトをV401データオブジェクトに変換
		/// </summary>
		/// <param name="_DeviceData">変換元</param>
		/// <param name="_AppOption">アプリケーションオプション</param>
		/// <returns>変換データ</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV401.Device.CDeviceData DataDataToV401(DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption)
		{

			// Passed by ref, still null, to the AuthSetting converter; the value that call returns
			// is what gets stored.
			DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting authsetInfo = null;
			DRADEVIO.bt.psa.v4.DataObjectV401.Device.CDeviceData DataDeviceData = new DRADEVIO.bt.psa.v4.DataObjectV401.Device.CDeviceData();

			// Address is always created, even when the V79 data has no Address, so the result
			// always has an Address object; its collections are set only for source collections
			// that are not null.
			DataDeviceData.Address = new DRADEVIO.bt.psa.v4.DataObjectV401.Device.CAddress();

			if (null != _DeviceData.Address)
			{
				if (null != _DeviceData.Address.AbbrCollection)
				{
					DataDeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV401.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
				}

				if (null != _DeviceData.Address.GroupAbbrCollection)
				{
					DataDeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV401.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
				}

				if (null != _DeviceData.Address.ProgramKeyCollection)
				{
					DataDeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV401.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
				}
			}

			if (null != _DeviceData.Authentication)
			{
				// Authentication, by contrast, is left unset when the source has none, and
				// _AppOption is read only inside this branch. The source AuthSetting is passed
				// along as it is, together with the BulkFunctionConvertUserSelect flag.
				DataDeviceData.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV401.Device.CAuthentication();

				// BulkFunctionConvertUserSelect オプションを取得する
				bool blUseBulkFunctionConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect;

				// 認証設定
				DataDeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV401.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref authsetInfo, blUseBulkFunctionConvertUserSelect);

				if (null != _DeviceData.Authentication.UserCollection)
				{
					// The user converter receives the whole _AppOption, not only the bulk flag.
					DataDeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV401.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
				}

				if (null != _DeviceData.Authentication.TrackCollection)
				{
					DataDeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV401.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
				}
			}

			return DataDeviceData;
		}
	}
}
