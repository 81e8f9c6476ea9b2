/*
 * Converts V719 device objects into V511s device objects. Devicetov511s copies six identity fields
 * into a new device. DataDatatov511s builds new device data. It always creates an Address object,
 * and creates Authentication only when the source has one. Each sub-collection is filled by its
 * Address or UserAuth converter only when the matching source collection is non-null. The
 * application option supplies the bulk function user selection flag, and the whole option object
 * is also passed to the user conversion.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV511s.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV511s;
using DRADEVIO.bt.psa.v4.DataObjectV511s.Device;
using DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV719;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV511s
{
	/// <summary>
	/// The converter of a device.<br />
	/// デバイスのコンバータ。
	/// </summary>
	public class CConvertDevice
	{
		#region Methods

		/// <summary>
		/// Devicetov511as the specified _ device.<br />
		/// CDeviceを7190バージョンから5110バージョンへコンバートする。
		/// </summary>
		/// <param name="_Device">The device.<br />
		/// デバイス。</param>
		/// <returns>a device.<br />
		///デバイス。</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice Devicetov511s(DRADEVIO.bt.psa.v4.DataObjectV719.CDevice _Device)
		{
			// Only these six fields are carried over. A null _Device throws a
			// NullReferenceException when the first property is read.
			return new DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice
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
		/// Devicedatato5110s the specified _ device.<br />
		/// CDeviceDataを7190バージョンから5110バージョンへコンバートする。
		/// </summary>
		/// <param name="_DeviceData">The _ device data.<br />
		///デバイス情報。</param>
		/// <param name="_AppOption">The application option flag.<br />
		/// アプリケーションオプションフラグ。</param>
		/// <returns>the device data.<br />
		/// デバイス情報。</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CDeviceData DataDatatov511s(DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption)
		{
			DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CDeviceData theDeviceData = new DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CDeviceData();

			// Address object (address information)
			// アドレスオブジェクト（アドレス情報）
			theDeviceData.Address = new DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CAddress();

			// The destination Address is created even when the source has none, so callers get an
			// empty address object rather than null. A null source collection leaves the matching
			// destination collection untouched.
			if (_DeviceData.Address != null)
			{
				if (_DeviceData.Address.AbbrCollection != null)
				{
					theDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
				}
				if (_DeviceData.Address.GroupAbbrCollection != null)
				{
					theDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
				}
				if (_DeviceData.Address.ProgramKeyCollection != null)
				{
					theDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
				}
			}

			// Authentication object (authentication information)
			// 認証オブジェクト（認証情報）
			if (_DeviceData.Authentication != null)
			{
				DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CAuthSetting theDest = null;
				theDeviceData.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CAuthentication();
				// The flag is read from _AppOption, so _AppOption must be non-null whenever the
				// source has an authentication object.
				bool aFuncSelected = _AppOption.BulkFunctionConvertUserSelect;
				// theDest is passed by reference while still null, and the returned value is what
				// gets stored as the setting.
				theDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref theDest, aFuncSelected);
				if (_DeviceData.Authentication.UserCollection != null)
				{
					theDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
				}
				if (_DeviceData.Authentication.TrackCollection != null)
				{
					theDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
				}
			}

			// Authentication stays unset when the source device data has no authentication object.
			return theDeviceData;
		}

		#endregion
	}
}
