/*
 * Converts device records from the V71 object model to the V32 one. DeviceToV32 copies six
 * identity fields into a fresh V32 device. DataDataToV32 builds fresh V32 device data and converts
 * the address book, group, program key, authentication setting, user and track parts through the
 * per-part converters imported from the V719toV32 namespaces. Each part is converted only when its
 * source is non-null, and the app option is read for the authentication and user conversions.
 */
using System;
using System.Text;

using DRADEVIO.bt.psa.v4.DataObjectV719;
using DRADEVIO.bt.psa.v3.DataObjectV32;

using V71C = DRADEVIO.bt.psa.v4.DataObjectV719.CDevice;
using V71ADDRESS = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using V71AUTH = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using V71DD = DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData;

using V32C = DRADEVIO.bt.psa.v3.DataObjectV32.CDevice;
using V32DEVICE = DRADEVIO.bt.psa.v3.DataObjectV32.Device;
using V32ADDRESS = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address;
using V32AUTH = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth;
using V32DD = DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData;

using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV32.Address;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV32.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV32
{
	/// <summary>
	/// 機器情報変換
	/// </summary>
	public class CConvertDevice
	{
		#region	V71⇔V32
		/// <summary>
		/// 機器情報変換
		/// </summary>
		/// <param name="_Device">機器情報(V71）</param>
		/// <returns>機器情報（V32）</returns>
		public static V32C DeviceToV32(V71C _Device)
		{
			// Only these six fields are carried over; every other member of the V32 device keeps
			// what its constructor gives it.
			V32C objV32Device = new V32C()
			{
				FWVersion = _Device.FWVersion,
				HostAddress = _Device.HostAddress,
				MacAddress = _Device.MacAddress,
				ModelName = _Device.ModelName,
				SysName = _Device.SysName,
				SysObjectId = _Device.SysObjectId
			};

			return objV32Device;
		}


		/// <summary>
		/// データ情報変換
		/// </summary>
		/// <param name="_DeviceData">データ情報（V71）</param>
		/// <param name="_AppOption">AppOption</param>
		/// <returns>データ情報（V32）</returns>
		public static V32DD DataDataToV32(V71DD _DeviceData, CAppOption _AppOption)
		{
			//変換後データ
			V32DD objV32DeviceData = new V32DD();


			#region アドレス変換
			// The address container is always created, so callers get a non-null Address even when
			// the source has none; its collections are filled only for the source collections that
			// are non-null.
			objV32DeviceData.Address = new V32DEVICE.CAddress();

			if (_DeviceData.Address != null)
			{
				if (_DeviceData.Address.AbbrCollection != null)
				{
					objV32DeviceData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
				}
				if (_DeviceData.Address.GroupAbbrCollection != null)
				{
					objV32DeviceData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
				}
				if (_DeviceData.Address.ProgramKeyCollection != null)
				{
					objV32DeviceData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
				}
			}
			#endregion アドレス変換

			#region ユーザー認証変換
			// Authentication is created only when the source has one; otherwise it stays as the
			// new V32DD leaves it. _AppOption must be non-null on this path because its flag and
			// the user conversion read it.
			if (_DeviceData.Authentication != null)
			{
				//個別変換用
				V32AUTH.CAuthSetting objV32AuthSetting = null;
				objV32DeviceData.Authentication = new V32DEVICE.CAuthentication();

				bool blnUserIDConvert = _AppOption.BulkFunctionConvertUserSelect;

				// objV32AuthSetting starts as null and is passed by reference, but only the return
				// value is stored on AuthSetting; the option flag is passed through as the third
				// argument.
				objV32DeviceData.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref objV32AuthSetting, blnUserIDConvert);

				if (_DeviceData.Authentication.UserCollection != null)
				{
					objV32DeviceData.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection,_AppOption);
				}
				if (_DeviceData.Authentication.TrackCollection != null)
				{
					objV32DeviceData.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
				}
			}
			#endregion
			return objV32DeviceData;
		}
		#endregion V71⇔V32
	}
}
