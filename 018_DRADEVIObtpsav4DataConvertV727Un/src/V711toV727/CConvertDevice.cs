/*
 * Converts device records into the V727 object model. DevicetoV727 builds a new device from six
 * identity fields of an existing one. DataDatatoV727 builds new device data from a V711 record. It
 * hands each address-book collection and each authentication part to the converters in the Address
 * and UserAuth namespaces. The application option and the monochrome flag are passed on to the
 * user converter, and the monochrome flag to the track converter. Source sections that are null
 * are skipped, not converted.
 */
#region ============V709toV727============
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV727;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V711toV727.Address;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V711toV727.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V711toV727
{
	using V711 = DRADEVIO.bt.psa.v4.DataObjectV711;
	using dataobj = DRADEVIO.bt.psa.v4.DataObjectV727;

	/// <summary>
	/// デバイス情報をコンバードするメソッドを提供します。
	/// </summary>
	public class CConvertDevice
	{

		/// <summary>
		/// デバイスを認識しているクラス(DataObjectV727.CDevice)を
		/// DataObjectV727.CDeviceに変換します。
		/// </summary>
		/// <param name="_Device">変換するもとになる
		/// DataObjectV727.CDevice</param>
		/// <returns>指定したCDeviceから作成した
		/// DataObjectV727.CDevice</returns>
		public static DataObjectV727.CDevice DevicetoV727(
			DataObjectV727.CDevice _Device)
		{
			// Only these six properties are carried over; any other property of the result keeps
			// whatever the CDevice constructor gives it.
			CDevice DestDevice = new CDevice()
			{
				FWVersion = _Device.FWVersion,
				HostAddress = _Device.HostAddress,
				MacAddress = _Device.MacAddress,
				ModelName = _Device.ModelName,
				SysName = _Device.SysName,
				SysObjectId = _Device.SysObjectId,
			};

			return DestDevice;
		}

		/// <summary>
		/// データ情報を認識しているクラス(V711.Device.CDeviceData)を
		/// DataObjectV727.Device.CDeviceDataに変換します。
		/// </summary>
		/// <param name="_DeviceData">DataObjectV727.Device.CDeviceDataへ変換するもとになるV711.Device.CDeviceData</param>
		/// <param name="_AppOption">AppOption</param>
		/// <param name="IsMonochrome">この機器がモノクロ機か</param>
		/// <returns>指定したCDeviceDataをDataObjectV727.Device.CDeviceDataに変換したもの</returns>
		public static dataobj.Device.CDeviceData DataDatatoV727(
			V711.Device.CDeviceData _DeviceData, CAppOption _AppOption,
			bool IsMonochrome)
		{
            dataobj.Device.CDeviceData DestData = new dataobj.Device.CDeviceData();

            // An Address object is always created, so the result has a non-null Address even when
            // the source has none. Each collection under it is converted only when its source
            // collection is non-null.
            DestData.Address = new dataobj.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    DestData.Address.AbbrCollection = CAbbr.CreateCollection(
                        _DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    DestData.Address.GroupAbbrCollection =
                        CGroupAbbr.Convert(_DeviceData.Address.
                        GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    DestData.Address.ProgramKeyCollection =
                        CProgramKey.Convert(_DeviceData.Address.
                        ProgramKeyCollection);
                }
            }

			// When the source has no authentication section, Authentication is not assigned here
			// and keeps the value the constructor gave it.
			if (_DeviceData.Authentication != null)
			{
				// Starts as null and is passed by ref to ConvertItem, which receives it in that
				// state.
				dataobj.Device.UserAuth.CAuthSetting pAuthSetting = null;
				DestData.Authentication =
					new DataObjectV727.Device.CAuthentication();

				// The two branches differ only in the last argument to ConvertItem, which carries
				// the BulkFunctionConvertUserSelect option. _AppOption is dereferenced here, so it
				// must be non-null whenever authentication data is present.
				if (_AppOption.BulkFunctionConvertUserSelect == true)
				{
					// AuthSetting is passed without a null check, unlike the user and track
					// collections below.
					DestData.Authentication.AuthSetting =
						CAuthSetting.ConvertItem(_DeviceData.
						Authentication.AuthSetting, ref pAuthSetting, true);
				}
				else
				{
					DestData.Authentication.AuthSetting =
						CAuthSetting.ConvertItem(_DeviceData.
						Authentication.AuthSetting, ref pAuthSetting, false);
				}

				if (_DeviceData.Authentication.UserCollection != null)
				{
					DestData.Authentication.UserCollection =
						CUser.CreateCollection(
						_DeviceData.Authentication.
						UserCollection, _AppOption, IsMonochrome);
				}

				if (_DeviceData.Authentication.TrackCollection != null)
				{
					DestData.Authentication.TrackCollection =
						CTrack.CreateCollection(
						_DeviceData.Authentication.
						TrackCollection, IsMonochrome);
				}
			}

			return DestData;
		}

	}
}
#endregion ============V709toV727============
