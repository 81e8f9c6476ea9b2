/*
 * Copies device settings from the V40 data model into new V727 objects. DevicetoV727 copies six
 * identity fields one to one. DataDatatoV727 builds the address and authentication parts, hands
 * each collection to a per-type converter, and skips any part the source lacks.
 */
using sourceData = DRADEVIO.bt.psa.v4.DataObjectV40;
using destData = DRADEVIO.bt.psa.v4.DataObjectV727;
using DRADEVIO.bt.psa.v4.DataObjectV40.Device;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V40toV727.Address;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V40toV727.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V40toV727
{
	/// <summary>
	/// 装置設定データ変換クラス
	/// <para>DataObjectV40 から DataObjectV727 へ変換します。</para>
	/// </summary>
	public class CConvertDevice
	{
        /// <summary>
		/// 装置設定データ 変換用メソッド
		/// </summary>
		/// <param name="_Device">ソースとなる装置設定データ</param>
		/// <returns>変換後の装置設定データ</returns> 
		public static destData.CDevice DevicetoV727(sourceData.CDevice _Device)
		{
			// A new destination is built on every call and the source is only read; a null _Device
			// fails on the first read.
			destData.CDevice _destDevice = new destData.CDevice();
			
			_destDevice.FWVersion = _Device.FWVersion;
			_destDevice.HostAddress = _Device.HostAddress;
			_destDevice.MacAddress = _Device.MacAddress;
			_destDevice.ModelName = _Device.ModelName;
			_destDevice.SysName = _Device.SysName;
			_destDevice.SysObjectId = _Device.SysObjectId;

            return _destDevice;
		}

		/// <summary>
		/// 装置設定データ 変換用メソッド
		/// </summary>
		/// <param name="source">ソースとなる装置設定データ</param>
		/// <param name="oAppOption">アプリケーションオプション</param>
		/// <returns>変換後の装置設定データ</returns> 
		public static destData.Device.CDeviceData DataDatatoV727(sourceData.Device.CDeviceData source, CAppOption oAppOption)
		{
			destData.Device.CDeviceData _dest = new destData.Device.CDeviceData();

			// Address is created even when the source has no address or no AbbrCollection, so the
			// result always has a non-null Address; only AbbrCollection is left unset in that
			// case.
			_dest.Address = new destData.Device.CAddress();
			if ((source.Address != null) && (source.Address.AbbrCollection != null))
			{
				// アドレスを、「本体内部」と「送信先付加情報が付与」されたもののみ、
				// 送信先付加情報をつけなおし、移行データに含める
				_dest.Address.AbbrCollection = CAbbr.CreateCollection(source.Address.AbbrCollection);
			}

			// When the source has no Authentication, the result's Authentication is left unset
			// rather than created empty.
			if (source.Authentication != null)
			{
				// The auth setting starts as null and is passed by ref; the value that ConvertItem
				// returns is what gets stored on the result.
				destData.Device.UserAuth.CAuthSetting _destAuthSetting = null;
				_dest.Authentication = new destData.Device.CAuthentication();
				_dest.Authentication.AuthSetting = CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref _destAuthSetting);

				// Users and tracks are each converted only when their source collection exists;
				// oAppOption is used only by the user conversion.
				if (source.Authentication.UserCollection != null)
				{
					// ユーザー認証
					_dest.Authentication.UserCollection = CUser.CreateCollection(source.Authentication.UserCollection, oAppOption);
				}

				if (source.Authentication.TrackCollection != null)
				{
					// パーソナライズトラック
					_dest.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V40toV727.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection);
				}
			}
			
			return _dest;
		}

	}
}
