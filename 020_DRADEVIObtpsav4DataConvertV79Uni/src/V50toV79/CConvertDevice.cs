/*
 * Builds V79 device objects from V50 ones. DevicetoV79 copies the device's identity fields.
 * DataDatatoV79 assembles the address-book and user-authentication parts by handing each present
 * source collection to the matching Address or UserAuth converter. It stores each result on a
 * freshly built destination, and a null source part is skipped rather than failing.
 */
using System;
using System.Text;
using v2Define = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using DstClass = DRADEVIO.bt.psa.v4.DataObjectV79;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V50toV79
{
	/// <summary>
	/// V50データ構造からV79データ構造への変換クラス
	/// </summary>
    public class CConvertDevice
    {
		/// <summary>
		/// Copies the six identity fields one to one into a new object, so nothing is shared with
		/// the source device besides the field values themselves.
		/// </summary>
		public static DstClass.CDevice DevicetoV79(DataObjectV50.CDevice _Device)
		{
			DstClass.CDevice oDevice = new DstClass.CDevice()
                                            {
                                                FWVersion = _Device.FWVersion,
                                                HostAddress = _Device.HostAddress,
                                                MacAddress = _Device.MacAddress,
                                                ModelName = _Device.ModelName,
                                                SysName = _Device.SysName,
                                                SysObjectId = _Device.SysObjectId
                                            };

			return oDevice;
		}

        /// <summary>
        /// The app option and the monochrome flag are only passed on to the user and track
        /// converters; the address-book part ignores them.
        /// </summary>
        public static DstClass.Device.CDeviceData DataDatatoV79(DataObjectV50.Device.CDeviceData _DeviceData, v2Define.AppOption.CAppOption oAppOption, bool IsMonochrome)
		{
            #region アドレス帳データ
            DstClass.Device.CDeviceData _oDeviceData = new DstClass.Device.CDeviceData();
            // Address is always created, even when the source has no address book. The result
            // therefore never has a null Address, while Authentication stays null unless the
            // source has one.
            _oDeviceData.Address = new DstClass.Device.CAddress();
            //アドレスオブジェクトがnullでなければ
            if (null != _DeviceData.Address)
            {
                // Each collection is converted only when present; a null source collection leaves
                // the destination property as the new CAddress holds it.
                if (null != _DeviceData.Address.AbbrCollection)
                {
                    // コレクションクラスだった
                    DstClass.Device.Address.CAbbrCollection oDevice_AddressCAbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                    _oDeviceData.Address.AbbrCollection = oDevice_AddressCAbbrCollection;
                }

                if (null != _DeviceData.Address.GroupAbbrCollection)
                {
                    // コレクションクラスだった
                    DstClass.Device.Address.CGroupAbbrCollection oDevice_AddressCGroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                    _oDeviceData.Address.GroupAbbrCollection = oDevice_AddressCGroupAbbrCollection;
                }

                if (null != _DeviceData.Address.ProgramKeyCollection)
                {
                    // コレクションクラスだった
                    DstClass.Device.Address.CProgramKeyCollection oDevice_AddressCProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                    _oDeviceData.Address.ProgramKeyCollection = oDevice_AddressCProgramKeyCollection;
                }
            }
            #endregion

            #region ユーザ認証データ
            //ユーザ認証用オブジェクトがnullでなければ
            if (null != _DeviceData.Authentication)
            {
                // This starts null and is passed by ref to ConvertItem; the value ConvertItem
                // returns is what gets stored.
                DstClass.Device.UserAuth.CAuthSetting setting = null;
                _oDeviceData.Authentication = new DstClass.Device.CAuthentication();
                //これは単純なクラスだったので何もせずに
                _oDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref setting);

                // Users need both oAppOption and IsMonochrome, while tracks below take only
                // IsMonochrome.
                if (null != _DeviceData.Authentication.UserCollection)
                {
                    //ユーザ権限情報取得
                    //これはコレクションクラスだった
                    DstClass.Device.UserAuth.CUserInfoCollection oDevice_AuthenticationCUserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome);
                    _oDeviceData.Authentication.UserCollection = oDevice_AuthenticationCUserCollection;
                }

                if (null != _DeviceData.Authentication.TrackCollection)
                {
                    //アカウント情報取得
                    //こちらもほぼ同じ（ユーザ認証用のコレクション）
                    DstClass.Device.UserAuth.CTrackInfoCollection oDevice_AuthenticationCTrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                    _oDeviceData.Authentication.TrackCollection = oDevice_AuthenticationCTrackCollection;
                }
            }
            #endregion
            // Sections whose source was null are left unset rather than raising an error.
            return _oDeviceData;
        }
	}

}
