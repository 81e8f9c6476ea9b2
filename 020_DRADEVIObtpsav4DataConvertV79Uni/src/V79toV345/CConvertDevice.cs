/*
 * Builds V345 device objects from V79 ones. DeviceToV345 copies the six identity properties of the
 * device. DataDataToV345 creates new V345 address and authentication containers and hands each
 * sub-collection that is not null to its own converter. The application option decides whether the
 * user-select flag is passed to the auth-setting conversion, and it is also passed whole to the
 * user conversion. Both methods build new objects and do not change the V79 input.
 */
using System;

using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV345.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV345.UserAuth;

// 変換後のバージョン

using DataObjectV345 = DRADEVIO.bt.psa.v4.DataObjectV345;
using DataObjectV34V345Ad = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address;
using DataObjectV34V345Cm = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common;
using DataObjectV345CnUs = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth;

// 変更前のバージョン

using DataObjectV79 = DRADEVIO.bt.psa.v4.DataObjectV79;
using DataObjectV79Ad = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DataObjectV79Cm = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DataObjectV79CnUs = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV345
{
	/// <summary>
	/// The converters called by this class all come from the V79toV345 Address and UserAuth
	/// namespaces imported above.
	/// </summary>
	public class CConvertDevice
	{
		/// <summary>
		/// 装置情報を変換する
		/// </summary>
		/// <param name="_Device">V79 の装置情報</param>
		/// <returns>V345 の装置情報</returns>
		public static DataObjectV345.CDevice DeviceToV345(DataObjectV79.CDevice _Device)
		{
			// 装置情報
			DataObjectV345.CDevice yen_objDevice = new DataObjectV345.CDevice()
			{
				FWVersion = _Device.FWVersion,
				HostAddress = _Device.HostAddress,
				MacAddress = _Device.MacAddress,
				ModelName = _Device.ModelName,
				SysName = _Device.SysName,
				SysObjectId = _Device.SysObjectId
			};

			// Only these six properties are set, and the rest of the V345 device keeps its
			// constructor values.
			return yen_objDevice;
		}

		/// <summary>
		/// 装置情報DBデータを変換する
		/// </summary>
		/// <param name="_DeviceData">V79 の装置情報データ</param>
		/// <param name="_AppOption">アプリケーションオプション</param>
		/// <returns>V345 の装置情報データ</returns>
		public static DataObjectV345.Device.CDeviceData DataDataToV345(DataObjectV79.Device.CDeviceData _DeviceData, CAppOption _AppOption)
		{
			// 装置情報DBデータを変換
			DataObjectV345.Device.CDeviceData yen_objDevicedata = new DataObjectV345.Device.CDeviceData();

			// 宛先情報を変換
			yen_objDevicedata.Address = new DataObjectV345.Device.CAddress();
			// The address container is created even when the source has none, so the result always
			// has a non-null Address. In that case its collections keep their default values.
			if (_DeviceData.Address != null)
			{
				if (_DeviceData.Address.AbbrCollection != null)
				{
					// Individual addresses go through CreateCollection rather than Convert, in the
					// same way as the V34 individual-address conversion.
					yen_objDevicedata.Address.AbbrCollection
							= CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
				}
				if (_DeviceData.Address.GroupAbbrCollection != null)
				{
					yen_objDevicedata.Address.GroupAbbrCollection
							= CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
				}
				if (_DeviceData.Address.ProgramKeyCollection != null)
				{
					yen_objDevicedata.Address.ProgramKeyCollection
							= CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
				}
			}

			// 認証情報を変換
			if (_DeviceData.Authentication != null)
			{
				// ユーザー認証
				DataObjectV345.Device.UserAuth.CAuthSetting yen_objAuth = null;
				// The authentication container is created only when the source has one, so
				// Authentication keeps its constructor value when the source's is null.
				yen_objDevicedata.Authentication = new DataObjectV345.Device.CAuthentication();

				// 一斉機能で 認証情報を変換するかしないか
				bool imblnConvertUserSelect  = _AppOption.BulkFunctionConvertUserSelect;

				// AuthSetting is converted whenever Authentication exists, without its own null
				// check. yen_objAuth is passed as null by ref, together with the bulk-function
				// user-select flag from _AppOption.
				yen_objDevicedata.Authentication.AuthSetting
						= CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref yen_objAuth, imblnConvertUserSelect);

				if (_DeviceData.Authentication.UserCollection != null)
				{
					// Only the user conversion receives the whole _AppOption, and the track
					// conversion below receives only its collection.
					yen_objDevicedata.Authentication.UserCollection
							= CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
				}
				if (_DeviceData.Authentication.TrackCollection != null)
				{
					yen_objDevicedata.Authentication.TrackCollection
							= CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
				}
			}
		
			// Any sub-collection that was null in the source is left as the V345 container sets
			// it.
			return yen_objDevicedata;
		}

	}
}
