/*
 * Converts version 77 device objects into version 421 ones with two static methods that share no
 * state and can be called in any order. DeviceToV421 copies the device identity properties.
 * DataDataToV421 builds the device data by handing each non-null source part to a per-part
 * converter in the V77toV421 namespace. Source parts that are missing are left at whatever the new
 * V421 objects hold by default, except that the address container is always created.
 */
using System;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV421
{
	#region CConvertDevice
	public class CConvertDevice
	{
		#region V421対応　NEW---
		/// <summary>
		/// バージョン77の機器オブジェクトをバージョン421の機器オブジェクトに変換します。
		/// </summary>
		/// <param name="_Device"></param>
		/// <returns></returns>
		public static DataObjectV421.CDevice DeviceToV421(DataObjectV77.CDevice _Device)
		{
			// A fresh V421 object is filled and returned; the source device is only read.
			DataObjectV421.CDevice Device = new DataObjectV421.CDevice();

			// プロパティ
			Device.FWVersion = _Device.FWVersion;
			Device.HostAddress = _Device.HostAddress;
			Device.MacAddress = _Device.MacAddress;
			Device.ModelName = _Device.ModelName;
			Device.SysName = _Device.SysName;
			Device.SysObjectId = _Device.SysObjectId;

			return Device;
		}

		/// <summary>
		/// バージョン77の機器データオブジェクトをバージョン421の機器データオブジェクトに変換します。
		/// </summary>
		/// <param name="_DeviceData"></param>
		/// <param name="_AppOption"></param>
		/// <returns></returns>
		public static DataObjectV421.Device.CDeviceData DataDataToV421(DataObjectV77.Device.CDeviceData _DeviceData, v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption)
		{
			DataObjectV421.Device.CDeviceData DevDataV421 = new DataObjectV421.Device.CDeviceData();		// 初期値

			// Address is created even when the source has no address book, so the result always
			// carries an address container; its collections keep their defaults for any null
			// source collection.
			DevDataV421.Address = new DataObjectV421.Device.CAddress();
			//--------
			// アドレス帳
			if (_DeviceData.Address != null)
			{
				//省略サイズ
				//--------
				if (_DeviceData.Address.AbbrCollection != null)
				{
					DevDataV421.Address.AbbrCollection = DataConvertV77.UnityToUnity.V77toV421.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
				}
				//--------
				if (_DeviceData.Address.GroupAbbrCollection != null)
				{
					DevDataV421.Address.GroupAbbrCollection = DataConvertV77.UnityToUnity.V77toV421.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
				}
				//--------
				if (_DeviceData.Address.ProgramKeyCollection != null)
				{
					DevDataV421.Address.ProgramKeyCollection = DataConvertV77.UnityToUnity.V77toV421.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
				}
			}
			//-------
			// 認証
			if (_DeviceData.Authentication != null)
			{
				// Passed by ref to the converter, which may assign it; the method's return value,
				// not this local, is what gets stored on the result.
				v4.DataObjectV421.Device.UserAuth.CAuthSetting AuthSetting = null;

				// Authentication is created only when the source has it; otherwise it stays at the
				// V421 default.
				DevDataV421.Authentication = new DataObjectV421.Device.CAuthentication();
				// 変換用端末種別
				bool bConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect;
				DevDataV421.Authentication.AuthSetting = DataConvertV77.UnityToUnity.V77toV421.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref AuthSetting, bConvertUserSelect);
				//--------
				// ユーザ認証ノード
				if (_DeviceData.Authentication.UserCollection != null)
				{
					DevDataV421.Authentication.UserCollection = DataConvertV77.UnityToUnity.V77toV421.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
				}
				//--------
				// トラック認証ノード
				if (_DeviceData.Authentication.TrackCollection != null)
				{
					DevDataV421.Authentication.TrackCollection = DataConvertV77.UnityToUnity.V77toV421.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
				}
			}

			return DevDataV421;
		}

		#endregion
	}
	#endregion CConvertDevice
}
