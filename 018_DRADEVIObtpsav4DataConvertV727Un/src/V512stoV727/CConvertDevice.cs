/*
 * Converts device data saved in the V512s format into V727 objects. DevicetoV727 copies six
 * identity fields into a new CDevice. DataDatatoV727 builds a CDeviceData and hands each source
 * collection that is present to its per-type converter. oAppOption goes only to the user
 * conversion, and IsMonochrome goes only to the tracking conversion. A destination collection
 * whose source is null is not assigned, so it keeps whatever its container's constructor gave it.
 */
using System;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

using DRADEVIO.bt.psa.v4.DataObjectV727;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.Parameter;

using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V512stoV727.Address;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V512stoV727.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V512stoV727
{
	/// <summary>
	/// 保存されていたデータをV512sからV727互換データへ変換するクラス
	/// </summary>
	public class CConvertDevice
	{
		/// <summary>
		/// 機能構成情報の作成処理(互換用)
		/// </summary>
		/// <param name="_Device">SocietyClassのDevice</param>
		/// <returns>機能構成情報(互換用)</returns>
		public static CDevice DevicetoV727(DataObjectV512s.CDevice _Device)
		{
			// Each field is assigned straight from the V512s device with no conversion, so the new
			// object shares the source's values.
			CDevice dev = new CDevice()
			{
				FWVersion = _Device.FWVersion,
				HostAddress = _Device.HostAddress,
				MacAddress = _Device.MacAddress,
				ModelName = _Device.ModelName,
				SysName = _Device.SysName,
				SysObjectId = _Device.SysObjectId,
			};

			return dev;
		}

		/// <summary>
		/// デバイス情報を作成する処理
		/// </summary>
		/// <param name="_DeviceData">SocietyClassのDeviceData</param>
		/// <returns>デバイスデータ情報(互換用)</returns>
		public static CDeviceData DataDatatoV727(DataObjectV512s.Device.CDeviceData _DeviceData, CAppOption oAppOption, bool IsMonochrome)
		{
			CDeviceData devdata = new CDeviceData();

			///// Address情報 /////
			{
			// The Address container is created even when the source has no Address, so callers can
			// count on a non-null devdata.Address.
			devdata.Address = new CAddress();

			// アドレス帳一覧
			if (_DeviceData.Address != null)
			{
				if (_DeviceData.Address.AbbrCollection != null)
				{
					// Each of the three address collections is converted on its own null check, so
					// a missing group list does not stop abbreviations or program keys from
					// converting.
					devdata.Address.AbbrCollection = DataConvertV727.UnityToUnity.V512stoV727.Address.CAbbr.CreateCollection(
						sourceList: _DeviceData.Address.AbbrCollection
					);
				}
				if (_DeviceData.Address.GroupAbbrCollection != null)
				{
					// グループ
					devdata.Address.GroupAbbrCollection = DataConvertV727.UnityToUnity.V512stoV727.Address.CGroupAbbr.Convert(
						sourceList: _DeviceData.Address.GroupAbbrCollection
					);
				}
				if (_DeviceData.Address.ProgramKeyCollection != null)
				{
					// プログラムキー
					devdata.Address.ProgramKeyCollection = DataConvertV727.UnityToUnity.V512stoV727.Address.CProgramKey.Convert(
						sourceList: _DeviceData.Address.ProgramKeyCollection
					);
				}
			}
			}

			///// Authentication情報 /////

			if (_DeviceData.Authentication != null)
			{
				// Authentication is created only when the source has one; otherwise
				// devdata.Authentication stays as the CDeviceData constructor left it.
				devdata.Authentication = new CAuthentication();

				// 認証情報関連 (認証有効/時間/認証方式設定)
				{
					// ConvertItem takes its destination by ref; passing null leaves the creation
					// of the destination to that call, and its return value is what gets stored.
					DataObjectV727.Device.UserAuth.CAuthSetting dummy = null;		// 制約上、引数に参照渡しが必要(型: CAuthSetting)
					devdata.Authentication.AuthSetting =
						DataConvertV727.UnityToUnity.V512stoV727.UserAuth.CAuthSetting.ConvertItem(
						    _DeviceData.Authentication.AuthSetting,
						    ref dummy				// refキーワード明示的に必要
					    );
				}
				// ユーザー一覧
				if (_DeviceData.Authentication.UserCollection != null)
				{
					// The user conversion is the only step that receives the application options.
					devdata.Authentication.UserCollection = DataConvertV727.UnityToUnity.V512stoV727.UserAuth.CUser.CreateCollection(
					    sourceList: _DeviceData.Authentication.UserCollection,
						oAppOption: oAppOption
				    );
				}

				// トラッキング一覧
				if (_DeviceData.Authentication.TrackCollection != null)
				{
					// The tracking conversion is the only step that receives the monochrome flag.
					devdata.Authentication.TrackCollection = DataConvertV727.UnityToUnity.V512stoV727.UserAuth.CTrack.CreateCollection(
					    sourceList: _DeviceData.Authentication.TrackCollection,
						IsMonochrome: IsMonochrome
				    );
				}
			}

			return devdata;
		}
	}
}
