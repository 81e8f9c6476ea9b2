/*
 * Converts device records from the V345 object model to the V711 one. DevicetoV711 copies six
 * identity fields into a new device object. DataDatatoV711 builds a new device-data object and
 * always gives it an address container. It then fills the address-book, group, program-key and
 * authentication parts only where the source has them, handing each part to its own converter. The
 * app options reach only the user conversion, and the monochrome flag reaches only the track
 * conversion.
 */
using System;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V345toV711
{
    /// <summary>
    /// このクラスは、機器情報を変換するためのクラスです。
    /// </summary>
    public class CConvertDevice
    {
		/// <summary>
		/// Deviceを変換します。<br></br>
		/// </summary>
		/// <param name="_Device">ラスタデバイス情報</param>
		public static DRADEVIO.bt.psa.v4.DataObjectV711.CDevice DevicetoV711( DRADEVIO.bt.psa.v4.DataObjectV345.CDevice _Device )
		{
			// A new object is returned each time and its fields are copied one to one. A null
			// _Device throws NullReferenceException at the first field read.
			return new DRADEVIO.bt.psa.v4.DataObjectV711.CDevice()
			{
				FWVersion = _Device.FWVersion,	//ファームウェアバージョン
				HostAddress = _Device.HostAddress,	//ホスト Address
				MacAddress = _Device.MacAddress,	//MacAddress
				ModelName = _Device.ModelName,	//機種名称
				SysName = _Device.SysName,		//システム名
				SysObjectId = _Device.SysObjectId,	//システムObjectID
			};
		}

		/// <summary>
		/// DeviceDataを変換します。<br></br>
		/// </summary>
		/// <param name="_DeviceData">ラスタデバイス情報</param>
		/// <param name="_AppOption">AppOption情報</param>
		/// <param name="IsMonochrome">モノクロ対応</param>
		public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.CDeviceData DataDatatoV711(
			DRADEVIO.bt.psa.v4.DataObjectV345.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome )
		{
			DRADEVIO.bt.psa.v4.DataObjectV711.Device.CDeviceData _Device
				= new DRADEVIO.bt.psa.v4.DataObjectV711.Device.CDeviceData();

			// アドレス帳
			_Device.Address = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.CAddress();
			// The Address container is created before this check, so the result always has one. If
			// the source has no address data, its collections keep whatever the new CAddress
			// starts with.
			if ( _DeviceData.Address != null )
			{
				if ( _DeviceData.Address.AbbrCollection != null )
				{
                    _Device.Address.AbbrCollection = DataConvertV711.UnityToUnity.V345toV711.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
				}
				if ( _DeviceData.Address.GroupAbbrCollection != null )
				{
                    _Device.Address.GroupAbbrCollection = DataConvertV711.UnityToUnity.V345toV711.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
				}
				if ( _DeviceData.Address.ProgramKeyCollection != null )
				{
                    _Device.Address.ProgramKeyCollection = DataConvertV711.UnityToUnity.V345toV711.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
				}			
			}

            // ユーザー認証
			if ( _DeviceData.Authentication != null )
			{
				DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting auth = null;

				// Authentication is only created when the source has one; otherwise the new
				// CDeviceData keeps its own initial value. AuthSetting is converted without a null
				// check, unlike the two collections below.
				_Device.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.CAuthentication();
				_Device.Authentication.AuthSetting = DataConvertV711.UnityToUnity.V345toV711.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref auth);
				if ( _DeviceData.Authentication.UserCollection != null )
				{
					_Device.Authentication.UserCollection = DataConvertV711.UnityToUnity.V345toV711.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
				}
				if ( _DeviceData.Authentication.TrackCollection != null )
				{
					_Device.Authentication.TrackCollection = DataConvertV711.UnityToUnity.V345toV711.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
				}
			}
			// The returned object is always new; nothing from the source object is shared except
			// the values assigned above.
			return _Device;
		}
	}
}
