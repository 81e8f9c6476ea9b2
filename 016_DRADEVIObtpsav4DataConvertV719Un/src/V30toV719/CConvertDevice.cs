/*
 * Converts V30 device objects into V719 ones. DevicetoV719 copies the device identity.
 * DataDatatoV719 builds the device data and hands the address-book abbreviations and the
 * authentication setting, users and tracks to the per-area converters in the Address and UserAuth
 * namespaces.
 */
using DRADEVIO.bt.psa.v4.DataObjectV719.Device;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;

using DataObjectV719_v2Plugin = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV719
{
	public class CConvertDevice
	{

		/// <summary>
		/// Only these six identity fields are copied into a new object; every other V719 field
		/// keeps whatever the constructor gives it.
		/// </summary>
		public static DataObjectV719.CDevice DevicetoV719( DataObjectV30.CDevice _Device )
		{
			DataObjectV719.CDevice oDevice = new DataObjectV719.CDevice()
			{
				FWVersion = _Device.FWVersion,
				HostAddress = _Device.HostAddress,
				MacAddress = _Device.MacAddress,
				ModelName = _Device.ModelName,
				SysName = _Device.SysName,
				SysObjectId = _Device.SysObjectId
			};

			return oDevice;
		}


		public static CDeviceData DataDatatoV719(DataObjectV30.Device.CDeviceData source, DataObjectV719_v2Plugin.CAppOption oAppOption, bool IsMonochrome)
		{

			var _destData = new CDeviceData();

			#region アドレス帳
			// The address container is created even when the source has none, so callers always
			// get a non-null Address; Authentication, by contrast, stays unset when the source
			// lacks it.
			_destData.Address = new DataObjectV719.Device.CAddress();
			if (source.Address != null && source.Address.AbbrCollection != null)
			{
				_destData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection);
			}
			#endregion

			#region ユーザー認証
			if (source.Authentication != null)
			{
				// Passed as null by ref so ConvertItem allocates a fresh setting object and
				// returns it.
				DataObjectV719.Device.UserAuth.CAuthSetting AuthSetting = null;

				_destData.Authentication = new DataObjectV719.Device.CAuthentication();
				_destData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref AuthSetting, IsMonochrome);
				if (source.Authentication.UserCollection != null)
				{
					_destData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption);
				}
				if (source.Authentication.TrackCollection != null)
				{
					_destData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection);
				}
			}
			#endregion

			return _destData;
		}
	}
}
