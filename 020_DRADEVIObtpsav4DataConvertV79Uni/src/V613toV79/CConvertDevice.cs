/*
 * Converts device records into the V79 data model, each time building new target objects instead
 * of changing the input. DevicetoV79 copies six identity fields into a fresh V79 device.
 * DataDatatoV79 builds V79 device data from V613 data. It always creates an address block and
 * fills each address-book collection only when the source has that collection. It builds an
 * authentication block only when the source has one, and passes the application options and the
 * monochrome flag down to the user-auth converters.
 */
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V613toV79.Address;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V613toV79
{
	/// <summary>
	/// デバイスの変換
	/// </summary>
	public class CConvertDevice
	{
		///' <summary>
		///' デバイス情報の変換
		///' </summary>
		///' <param name='_Device'>対象デバイス</param>
		///' <returns></returns>
		///' <remarks></remarks>
		public static DRADEVIO.bt.psa.v4.DataObjectV79.CDevice DevicetoV79(DRADEVIO.bt.psa.v4.DataObjectV79.CDevice _Device)
		{
			// A new object is returned instead of _Device itself, so later changes to the result
			// do not touch the caller's input.
			var DT = new DRADEVIO.bt.psa.v4.DataObjectV79.CDevice();
			DT.FWVersion = _Device.FWVersion;
			DT.HostAddress = _Device.HostAddress;
			DT.MacAddress = _Device.MacAddress;
			DT.ModelName = _Device.ModelName;
			DT.SysName = _Device.SysName;
			DT.SysObjectId = _Device.SysObjectId;
			return DT;
		}
		///' <summary>
		///' デバイスデータの変換
		///' </summary>
		///' <param name='_DeviceData'>対象デバイスデータ</param>
		///' <param name='_AppOption'>設定ファイル情報</param>
		///' <returns></returns>
		///' <remarks></remarks>
		public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData DataDatatoV79(
			DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData _DeviceData, 
			DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome)
		{
			var DT = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData();
			
			// The address block is created even when the source has none, so callers always get a
			// non-null Address, though its collections may stay unset.
			DT.Address = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.CAddress();
			if ((_DeviceData.Address != null))
			{
				if ((_DeviceData.Address.AbbrCollection != null))
				{
					DT.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
				}
				if ((_DeviceData.Address.GroupAbbrCollection != null))
				{
					DT.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
				}
				if ((_DeviceData.Address.ProgramKeyCollection != null))
				{
					DT.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
				}
			}

			if ((_DeviceData.Authentication != null))
			{
				// This starts as the type's default value and is passed by reference as the
				// required out slot; its value after the call is not read here.
				var outAuthSetting = default(DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting);
				DT.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.CAuthentication();
				// _AppOption is read only on this path, so it must be non-null whenever the source
				// carries authentication data.
				var IsBulkUser = _AppOption.BulkFunctionConvertUserSelect;
				DT.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref outAuthSetting, IsBulkUser);
				if ((_DeviceData.Authentication.UserCollection != null))
				{
					// The user and track collections are each converted only when present; a null
					// source collection leaves the target property as the new CAuthentication
					// created it.
					DT.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
				}
				if ((_DeviceData.Authentication.TrackCollection != null))
				{
					DT.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
				}
			}

			return DT;
		}
	}
}
