/*
 * Builds V64 device objects from V79 ones. DevicetoV64 copies six identity fields into a new V64
 * device. DataDatatoV64 builds new V64 device data in two independent parts, the address data and
 * the authentication data. Each part is converted only where the matching V79 part is non-null.
 * Null source collections leave the destination collection at whatever the V64 constructor set.
 * The caller's app option supplies the bulk user-select flag and is passed on to the user and
 * track converters, and the track converter also gets the monochrome flag.
 */
using DataObjectV64 = DRADEVIO.bt.psa.v4.DataObjectV64;
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV64
{
	public class  CConvertDevice
	{
		/// <summary>DevicetoV64</summary>
		/// <remarks>移行先Deviceにコピー</remarks>
		///<param name="_Device">V79　デバイス情報</param>
		public static DataObjectV64.CDevice DevicetoV64(CDevice _Device)
		{
			// _Device is dereferenced for every field, so a null argument throws
			// NullReferenceException. Any V64 property not listed here keeps its constructor
			// default.
			DataObjectV64.CDevice _destDevice = new DRADEVIO.bt.psa.v4.DataObjectV64.CDevice()
			{
				FWVersion = _Device.FWVersion,
				HostAddress = _Device.HostAddress,
				MacAddress = _Device.MacAddress,
				ModelName = _Device.ModelName,
				SysName = _Device.SysName,
				SysObjectId = _Device.SysObjectId
			};
			return _destDevice;
		}

		/// <summary>DataDatatoV64</summary>
		/// <remarks>移行先DeviceDataにコピー</remarks>
		///<param name="_DeviceData">デバイス情報</param>
		public static DataObjectV64.Device.CDeviceData DataDatatoV64(CDeviceData _DeviceData,
			DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption
			, bool IsMonochrome)
		{
			//************************************************
			// 64のDeviceDataの作成
			DataObjectV64.Device.CDeviceData _DestDerviceData
				= new DataObjectV64.Device.CDeviceData();
			//************************************************

			//************************************************
			// アドレス帳の変換
			_DestDerviceData.Address = new DataObjectV64.Device.CAddress();
			// The destination Address container is always created, even when the source has no
			// address data. Callers can therefore read Address without a null check. Only
			// Authentication can come back unset.
			if (_DeviceData.Address != null)
			{
				// アドレス帳
				if (_DeviceData.Address.AbbrCollection != null)
				{
					_DestDerviceData.Address.AbbrCollection =
						Address.CAbbr.CreateCollection(
							_DeviceData.Address.AbbrCollection);
				}
				
				// グループアドレス帳
				if (_DeviceData.Address.GroupAbbrCollection != null)
				{
					_DestDerviceData.Address.GroupAbbrCollection
						= Address.CGroupAbbr.Convert(
						_DeviceData.Address.GroupAbbrCollection);
				}

				// プログラムキー
				if (_DeviceData.Address.ProgramKeyCollection != null)
				{
					_DestDerviceData.Address.ProgramKeyCollection
						= Address.CProgramKey.Convert(
						_DeviceData.Address.ProgramKeyCollection);
				}
			}
			//*************************************************

			//*************************************************
			// ユーザー認証の変換
			if (_DeviceData.Authentication != null)
			{
				//**************************************************
				// UserAuthの作成
				DataObjectV64.Device.UserAuth.CAuthSetting _DestAuthSetting = null;

				// Authentication is created only inside this branch, so a null source
				// Authentication leaves the result's Authentication at its constructor value.
				// _AppOption is dereferenced here first, which means it must be non-null whenever
				// source authentication exists.
				_DestDerviceData.Authentication
					= new DataObjectV64.Device.CAuthentication();
				//**************************************************

				// 認証設定
				//++++++++++++++++++++++++++++++++++

				// UserDataのAppoptionをそのまま使う
				//   => それ用に Option を操作する必要はない。
				bool blnBulkFunctionConvertUserSelect
					= _AppOption.BulkFunctionConvertUserSelect;
				//==================================

				_DestDerviceData.Authentication.AuthSetting
					= UserAuth.CAuthSetting.ConvertItem( // 変換
						  _DeviceData.Authentication.AuthSetting
						  ,
						  ref _DestAuthSetting
						  ,
						  blnBulkFunctionConvertUserSelect// 取り出しておいたOption
						  );
				//++++++++++++++++++++++++++++++++++

				// ユーザー情報グループの変換
				if (_DeviceData.Authentication.UserCollection != null)
				{
					// Users get the whole app option.
					_DestDerviceData.Authentication.UserCollection
						= UserAuth.CUser.CreateCollection(
						_DeviceData.Authentication.UserCollection,
						_AppOption);
				}

				// 部門情報の変換
				if (_DeviceData.Authentication.TrackCollection != null)
				{
					// Tracks get the whole app option plus the monochrome flag.
					_DestDerviceData.Authentication.TrackCollection
						= UserAuth.CTrack.CreateCollection(
						_DeviceData.Authentication.TrackCollection,
						_AppOption, IsMonochrome);
				}
			}
			//*************************************************

			return _DestDerviceData;
		}
	}
}
