/*
 * Converts a V711 device and its data into the V515s model. DevicetoV515s copies six
 * identification properties into a new object. DataDatatoV515s builds the address book and
 * authentication sections, passing each non-null source collection to the matching V711toV515s
 * converter. Abbreviations go through CreateCollection, group abbreviations and program keys
 * through Convert, and the auth setting, users and tracks through the UserAuth converters. The
 * application option influences part of the authentication conversion.
 */
using System;
using System.Text;
using SourceDevice = DRADEVIO.bt.psa.v4.DataObjectV711.CDevice;
using SourceDeviceData = DRADEVIO.bt.psa.v4.DataObjectV711.Device.CDeviceData;
using DestDevice = DRADEVIO.bt.psa.v4.DataObjectV515s.CDevice;
using DestDeviceData = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.CDeviceData;
using AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption;
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV515s
{
	/// <summary>UnityからV4領域への変換</summary>
    #region "CConvertDevice"
    public class CConvertDevice
    {
		/// <summary><see cref="SourceDevice"/>情報格納クラスからV515s領域の<see cref="DestDevice"/>格納クラスへの変換</summary>
        #region DeviceToV515s(SourceDevice _Device)
        public static DestDevice DevicetoV515s(SourceDevice _Device)
        {

            DestDevice Destdevice = new DestDevice();

            Destdevice.FWVersion = _Device.FWVersion;
            Destdevice.HostAddress = _Device.HostAddress;
            Destdevice.MacAddress = _Device.MacAddress;
            Destdevice.ModelName = _Device.ModelName;
            Destdevice.SysName = _Device.SysName;
            Destdevice.SysObjectId = _Device.SysObjectId;

            return Destdevice;
        }
        #endregion

		/// <summary><see cref="SourceDeviceData"/>情報格納クラスからV515s領域の<see cref="DestDeviceData"/>格納クラスへの変換</summary>
		/// <param name="_DeviceData"><see cref="SourceDevice"/>情報格納クラス</param>
		/// <param name="_AppOption"><see cref="CDeviceConvert">CDeviceConvert</see>クラスから渡されるアプリ設定クラス</param>
		/// <returns><see cref="DestDeviceData"/>情報格納クラス</returns>
        public static DestDeviceData DataDatatoV515s(SourceDeviceData _DeviceData, AppOption _AppOption)
        {

            DestDeviceData destDevice = new DestDeviceData();

            //アドレス帳
            destDevice.Address = new DataObjectV515s.Device.CAddress();

            // Address is created even when the source has no address book, so the result always
            // has an Address. A null source collection leaves the matching destination collection
            // as the new CAddress set it.
            if (_DeviceData.Address != null)
            {

                if (_DeviceData.Address.AbbrCollection != null)
                {

                    destDevice.Address.AbbrCollection = V711toV515s.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);

                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {

                    destDevice.Address.GroupAbbrCollection = V711toV515s.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);

                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {

                    destDevice.Address.ProgramKeyCollection = V711toV515s.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);

                }

            }

            //認証情報
            if (_DeviceData.Authentication != null)
            {

                // destAuthSetting starts null and is passed by ref to ConvertItem, and
                // ConvertItem's return value is what gets stored. Authentication is created only
                // when the source has it; otherwise it stays as the new CDeviceData left it.
                DataObjectV515s.Device.UserAuth.CAuthSetting destAuthSetting = null;

                destDevice.Authentication = new DataObjectV515s.Device.CAuthentication();

                // BulkFunctionConvertUserSelect goes to the auth-setting conversion, and the whole
                // _AppOption goes to the user conversion. _AppOption must therefore be non-null
                // whenever the source has authentication data.
                bool faxMe_Exist = _AppOption.BulkFunctionConvertUserSelect;

                // AuthSetting is converted without a null check of its own, unlike the user and
                // track collections below it.
                destDevice.Authentication.AuthSetting = V711toV515s.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref destAuthSetting, faxMe_Exist);

                if (_DeviceData.Authentication.UserCollection != null)
                {

                    destDevice.Authentication.UserCollection = V711toV515s.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);

                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {

                    destDevice.Authentication.TrackCollection = V711toV515s.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);

                }

            }

            return destDevice;
        }

    }
    #endregion
}
