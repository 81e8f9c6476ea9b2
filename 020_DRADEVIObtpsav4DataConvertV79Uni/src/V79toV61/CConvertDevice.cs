/*
 * Converts a V79 device record and its device data into V61 objects. DeviceToV61 copies six
 * identity fields into a new V61 device. DataDataToV61 always creates an Address container and
 * fills the abbreviation, group and program-key collections only where the source collection is
 * non-null, handing each to the matching V79toV61.Address converter. Authentication is built only
 * when the source has it: the auth setting is converted first under an application-option flag,
 * then users, then tracks, each only when present.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV61;
using DRADEVIO.bt.psa.v4.DataObjectV61.Device;
using DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common;

using DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV61
{
	public class CConvertDevice
	{

		#region パブリックメソッド

		/// <summary>
		/// 機器情報の変換を行います
		/// </summary>
		/// <param name="_Device">機器情報</param>
		/// <returns></returns>
		public static CDevice DeviceToV61(DRADEVIO.bt.psa.v4.DataObjectV79.CDevice _Device)
		{
			// Only these six identity fields are copied, and each is assigned straight from the
			// V79 device; any other member of the V61 device keeps whatever the constructor gives
			// it.
			CDevice Device = new CDevice()
			{
				FWVersion = _Device.FWVersion,
				HostAddress = _Device.HostAddress,
				MacAddress = _Device.MacAddress,
				ModelName = _Device.ModelName,
				SysName = _Device.SysName,
				SysObjectId = _Device.SysObjectId
			};

			return Device;
		}

		/// <summary>
		/// 機器情報データの変換を行います
		/// </summary>
		/// <param name="_DeviceData">機器情報データ</param>
		/// <returns></returns>
		public static CDeviceData DataDataToV61(DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData _DeviceData,
			DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption,
			Boolean IsMonochrome)
		{
			// Address is set even when the source has none, so callers always get a non-null
			// Address. Authentication stays as the constructor leaves it when the source lacks
			// one.
			CDeviceData DeviceData = new CDeviceData();
			
			//機器情報アドレスデータ
			DeviceData.Address = new CAddress();
			if (_DeviceData.Address != null)
			{
				//アドレス帳登録データ
				if (_DeviceData.Address.AbbrCollection != null)
				{
					// Each collection is converted only when its source is non-null; a null source
					// collection leaves the destination collection as the new CAddress holds it.
					DeviceData.Address.AbbrCollection = DataConvertV79.UnityToUnity.V79toV61.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
				}
				if (_DeviceData.Address.GroupAbbrCollection != null)
				{
					DeviceData.Address.GroupAbbrCollection = DataConvertV79.UnityToUnity.V79toV61.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
				}
				if (_DeviceData.Address.ProgramKeyCollection != null)
				{
					DeviceData.Address.ProgramKeyCollection = DataConvertV79.UnityToUnity.V79toV61.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
				}
			}

			//機器情報認証データ
			if (_DeviceData.Authentication != null)
			{
				// Handed to ConvertItem by ref; whatever it holds afterwards is not used here.
				DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CAuthSetting _UserAuthSetting = null;

				DeviceData.Authentication = new DataObjectV61.Device.CAuthentication();
				// BulkFunctionConvertUserSelect from the application options is read once and
				// steers how the auth setting is converted.
				bool blUserConvSelect = _AppOption.BulkFunctionConvertUserSelect;
				DeviceData.Authentication.AuthSetting = DataConvertV79.UnityToUnity.V79toV61.UserAuth.CAuthSetting.ConvertItem(
					_DeviceData.Authentication.AuthSetting, ref _UserAuthSetting, blUserConvSelect);

				if (_DeviceData.Authentication.UserCollection != null)
				{
					DeviceData.Authentication.UserCollection = DataConvertV79.UnityToUnity.V79toV61.UserAuth.CUser.CreateCollection(
						_DeviceData.Authentication.UserCollection, _AppOption);
				}

				if (_DeviceData.Authentication.TrackCollection != null)
				{
					// Track conversion takes IsMonochrome in addition to the options; user
					// conversion only takes the options.
					DeviceData.Authentication.TrackCollection = DataConvertV79.UnityToUnity.V79toV61.UserAuth.CTrack.CreateCollection(
						_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
				}
			}

			return DeviceData;
		}
		#endregion
	}
}
