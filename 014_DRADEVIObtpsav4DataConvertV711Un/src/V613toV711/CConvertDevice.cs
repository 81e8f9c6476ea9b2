/*
 * Builds V711 device objects from older data. DevicetoV711 copies six identity fields from one
 * device object into a new V711 CDevice. DataDatatoV711 turns V613 device data into V711
 * CDeviceData by passing each section present in the source to the converters in the V613toV711
 * namespace. The address-book and user-management sections are handled independently, so either
 * one can be absent in the source.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using PSA_C = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V613toV711;
using PSA_D = DRADEVIO.bt.psa.v4.DataObjectV711;
using PSA_S = DRADEVIO.bt.psa.v4.DataObjectV613;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V613toV711
{
    public class CConvertDevice 
	{
        /// <summary>
        /// 機器設定を変換する
        /// </summary>
		/// <param name="_Device">機器情報</param>
        /// <returns>V711機器設定</returns>
        public static PSA_D.CDevice DevicetoV711(DataObjectV711.CDevice _Device)
        {
			//機器情報
			PSA_D.CDevice Device = new PSA_D.CDevice();
			// Only these six fields are copied; every other member of the new object keeps
			// whatever its constructor set.
			Device.FWVersion = _Device.FWVersion;
			Device.HostAddress = _Device.HostAddress;
			Device.MacAddress = _Device.MacAddress;
			Device.ModelName = _Device.ModelName;
			Device.SysName = _Device.SysName;
			Device.SysObjectId = _Device.SysObjectId;

			return Device;
        }

        /// <summary>
        /// データ設定を変換する
        /// </summary>
		/// <param name="_DeviceData">V613機器設定</param>
        /// <returns>機器設定</returns>
		public static DataObjectV711.Device.CDeviceData DataDatatoV711(PSA_S.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome)
        {
            // The result always gets a new CAddress, even when the source has no address section,
            // while Authentication stays unset unless the source has one.
            PSA_D.Device.CDeviceData _DeviceDataV711 = new PSA_D.Device.CDeviceData();
            
            //アドレス帳関連
			_DeviceDataV711.Address = new PSA_D.Device.CAddress();

            //アドレス帳
            if (_DeviceData.Address != null)
            {
                //アブレビエイト
				{
					// Each of the three address collections is converted only when it is present
					// in the source; a missing one leaves the matching V711 property as the new
					// CAddress left it.
					PSA_S.Device.Address.CAbbrCollection source = _DeviceData.Address.AbbrCollection;
					if (source != null)
					{
						_DeviceDataV711.Address.AbbrCollection = PSA_C.Address.CAbbr.CreateCollection(source);
					}
				}

                //グループ
				{
					PSA_S.Device.Address.CGroupAbbrCollection source = _DeviceData.Address.GroupAbbrCollection;
					if (source != null)
					{
						_DeviceDataV711.Address.GroupAbbrCollection = PSA_C.Address.CGroupAbbr.Convert(source);
					}
				}

                //プログラムキー
				{
					PSA_S.Device.Address.CProgramKeyCollection source = _DeviceData.Address.ProgramKeyCollection;
					if (source != null)
					{
						_DeviceDataV711.Address.ProgramKeyCollection = PSA_C.Address.CProgramKey.Convert(source);
					}
				}
            }

            //ユーザー管理
            if (_DeviceData.Authentication != null)
            {
				// Starts null and is passed by reference; nothing here reads it back, so only the
				// returned setting is stored.
				PSA_D.Device.UserAuth.CAuthSetting i_CAuthSetting = null;
                _DeviceDataV711.Authentication = new PSA_D.Device.CAuthentication();

				// _AppOption is read only inside this branch, so it is not touched when the source
				// has no authentication data; its user-select flag is passed on to the auth
				// setting converter.
				bool userSelect = _AppOption.BulkFunctionConvertUserSelect;
				_DeviceDataV711.Authentication.AuthSetting = PSA_C.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref i_CAuthSetting, userSelect);

                // User and track lists are converted only when present, and both get the
                // monochrome flag; the user converter also receives the full application options.
                if (_DeviceData.Authentication.UserCollection != null) _DeviceDataV711.Authentication.UserCollection = PSA_C.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                if (_DeviceData.Authentication.TrackCollection != null) _DeviceDataV711.Authentication.TrackCollection = PSA_C.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
            }
			return _DeviceDataV711;
        }
    }
}
