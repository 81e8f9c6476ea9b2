/*
 * Converts device objects into the V77 data model. DevicetoV77 builds a new device object and
 * copies six identity fields from its input. DataDatatoV77 builds a new device-data object and
 * fills its address book and authentication sections by handing each source sub-collection to the
 * Address and UserAuth converter classes. The app option and monochrome flag are read only inside
 * the authentication branch, so a source without Authentication never touches them.
 */
using System;
using System.Text;

using DRADEVIO.bt.psa.v4.DataObjectV77;
using DRADEVIO.bt.psa.v4.DataObjectV67;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V67toV77
{
	/// <summary>
	/// デバイス系のクラスをV67からV77へ変換するコンバート処理
	/// </summary>
	public class CConvertDevice
	{
		/// <summary>
		/// デバイス情報
		/// </summary>
		/// <param name="_Device"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV77.CDevice DevicetoV77(DRADEVIO.bt.psa.v4.DataObjectV77.CDevice _Device)
		{
			// Each call returns a fresh object and only reads the input; a null _Device throws at
			// the first field access below.
			DRADEVIO.bt.psa.v4.DataObjectV77.CDevice dest = new DRADEVIO.bt.psa.v4.DataObjectV77.CDevice();

			dest.FWVersion = _Device.FWVersion;
			dest.HostAddress = _Device.HostAddress;
			dest.MacAddress = _Device.MacAddress;
			dest.ModelName = _Device.ModelName;
			dest.SysName = _Device.SysName;
			dest.SysObjectId = _Device.SysObjectId;
			return dest;
		}

		/// <summary>
		/// デバイスデータ情報
		/// </summary>
		/// <param name="_DeviceData"></param>
		/// <param name="_AppOption"></param>
		/// <param name="IsMonochrome"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.CDeviceData DataDatatoV77(DRADEVIO.bt.psa.v4.DataObjectV67.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
		{
			DRADEVIO.bt.psa.v4.DataObjectV77.Device.CDeviceData dest = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.CDeviceData();

			// アドレス記入以外が新設された場合は変換処理を修正する
			dest.Address = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.CAddress();
			// The destination Address object is created even when the source has none, so callers
			// always get a non-null Address. Each collection inside it is left unassigned when the
			// matching source collection is null, and a null _DeviceData throws on this line.
			if (_DeviceData.Address != null)
			{
				if (_DeviceData.Address.AbbrCollection != null)
				{
					dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(
						_DeviceData.Address.AbbrCollection);
				}
				if (_DeviceData.Address.GroupAbbrCollection != null)
				{
					dest.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(
						_DeviceData.Address.GroupAbbrCollection);
				}
				if (_DeviceData.Address.ProgramKeyCollection != null)
				{
					dest.Address.ProgramKeyCollection = Address.CProgramKey.Convert(
						_DeviceData.Address.ProgramKeyCollection);
				}
			}

			if (_DeviceData.Authentication != null)
			{
				// Scratch holder passed by ref to the auth setting converter; it starts null and
				// is not read again after the call.
				DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CAuthSetting WK_AuthSetting = null;
				dest.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.CAuthentication();
				// ユーザ設定項目
				bool UserSelect = _AppOption.BulkFunctionConvertUserSelect;
				// The bulk-function user-select option steers how the auth setting converts, so
				// _AppOption must be non-null whenever the source has Authentication.
				dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref WK_AuthSetting, UserSelect);
				// ユーザ一覧
				if (_DeviceData.Authentication.UserCollection != null)
				{
					dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(
						_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
				}
				// トラック一覧
				if (_DeviceData.Authentication.TrackCollection != null)
				{
					// Tracks take the monochrome flag but not the app option, unlike the user list
					// above.
					dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(
						_DeviceData.Authentication.TrackCollection, IsMonochrome);
				}
			}

			return dest;
		}
	}
}
