/*
 * Builds V711 device objects. DevicetoV711 copies six identifying properties from one device
 * object into a new one. DataDatatoV711 assembles V711 device data from V60 data by handing each
 * address and authentication collection to its own converter in the V60toV711 namespace. The
 * Address part is always created, even when the source has none, while Authentication is created
 * only when the source has it. The application option and the monochrome flag are used only by the
 * authentication converters.
 */
using System;
using System.Text;
using P60 = DRADEVIO.bt.psa.v4.DataObjectV60;
using P11 = DRADEVIO.bt.psa.v4.DataObjectV711;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V60toV711
{
    /// <summary>デバイス情報クラス</summary>
    public class CConvertDevice
	{
        /// <summary>コンバート処理(デバイス情報)</summary>
        /// <param name="_Device">変換元情報</param>
        /// <returns></returns>
        public static P11.CDevice DevicetoV711(P11.CDevice _Device)
		{
			// A new object is returned on each call, and only these six properties are set on it.
			return new P11.CDevice()
			{
				FWVersion = _Device.FWVersion,
				HostAddress = _Device.HostAddress,
				MacAddress = _Device.MacAddress,
				ModelName = _Device.ModelName,
				SysName = _Device.SysName,
				SysObjectId = _Device.SysObjectId
			};
		}

        /// <summary>コンバート処理(デバイス情報)</summary>
        /// <param name="_DeviceData">変換元情報</param>
        /// <param name="_AppOption">アプリオプション</param>
        /// <returns></returns>
        public static P11.Device.CDeviceData DataDatatoV711(P60.Device.CDeviceData _DeviceData, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome)
		{
			P11.Device.CDeviceData ConvertData = new P11.Device.CDeviceData();
			ConvertData.Address = new P11.Device.CAddress();
		    // With no source Address, the result still carries the empty CAddress created above,
		    // and its collections keep their constructor defaults.
		    if (_DeviceData.Address != null)
			{
				// Each of the three collections is converted on its own, so a null one is left at
				// its default without affecting the others.
				if (_DeviceData.Address.AbbrCollection != null)
				{
                    ConvertData.Address.AbbrCollection = V60toV711.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
				}

				if (_DeviceData.Address.GroupAbbrCollection != null)
				{
                    ConvertData.Address.GroupAbbrCollection = V60toV711.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
				}

				if (_DeviceData.Address.ProgramKeyCollection != null)
				{
                    ConvertData.Address.ProgramKeyCollection = V60toV711.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
				}
			}
            
			if (_DeviceData.Authentication != null)
			{
				P11.Device.UserAuth.CAuthSetting iDest = null;
				ConvertData.Authentication = new P11.Device.CAuthentication();

                // _AppOption is read only inside this branch, so it must be non-null whenever the
                // source has Authentication.
                bool IsUserSelect = _AppOption.BulkFunctionConvertUserSelect;/*v3.6.5 一括機能コンバート結果のユーザー選択方法有無反映*/

                // iDest is passed as null by reference, and whatever it holds afterwards is not
                // used again in this method.
                ConvertData.Authentication.AuthSetting = V60toV711.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref iDest, IsUserSelect);

				if (_DeviceData.Authentication.UserCollection != null)
				{
                     ConvertData.Authentication.UserCollection = V60toV711.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
				}

				if (_DeviceData.Authentication.TrackCollection != null)
				{
                    ConvertData.Authentication.TrackCollection = V60toV711.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
				}
			}

			return ConvertData;
		}
	}
}
