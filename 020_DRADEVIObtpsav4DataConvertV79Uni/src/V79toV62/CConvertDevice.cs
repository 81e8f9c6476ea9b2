/*
 * Converts V79 device objects into their V62 counterparts. DevicetoV62 copies six identification
 * fields onto a new V62 device. DataDatatoV62 builds a new V62 device data object and always gives
 * it an address container. It fills the abbreviated-address, group and program-key collections
 * only where the source has them, passing each to the address converters. An authentication block
 * is built only when the source has one: its setting is converted with the application option's
 * user-select flag, users with the option, and tracks with the option plus the monochrome flag.
 */
using System;
using System.Text;

using COP = DRADEVIO.bt.psa.v4.DataObjectV79;
using NOP = DRADEVIO.bt.psa.v4.DataObjectV62;

using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV62.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV62.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV62
{
    public class CConvertDevice
    {
        /// <summary>
        /// デバイス単体変換
        /// </summary>
        public static NOP.CDevice DevicetoV62(COP.CDevice _Device)
        {
            // Only these six properties are copied; anything else on the V62 device keeps the
            // value its constructor gives.
            NOP.CDevice destDevice = new NOP.CDevice();
            destDevice.FWVersion = _Device.FWVersion;
            destDevice.HostAddress = _Device.HostAddress;
            destDevice.MacAddress = _Device.MacAddress;
            destDevice.ModelName = _Device.ModelName;
            destDevice.SysName = _Device.SysName;
            destDevice.SysObjectId = _Device.SysObjectId;

            return destDevice;
        }

        /// <summary>
        /// デバイス データ変換コード
        /// </summary>
        /// <param name="_DeviceData">
        /// 変換元データ
        /// </param>
        /// <param name="_AppOption">
        /// アプリケーション オプション
        /// </param>
        /// <returns>
        /// 変換処理したデバイス データ
        /// </returns>
        public static NOP.Device.CDeviceData DataDatatoV62(COP.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            NOP.Device.CDeviceData destDeviceData = new NOP.Device.CDeviceData();

            #region アドレス帳情報変換
            // The address container is created even when the source has none, so the result always
            // carries a non-null Address, whose collections keep their constructor values wherever
            // the source collection is null.
            destDeviceData.Address = new NOP.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    destDeviceData.Address.AbbrCollection
                        = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    destDeviceData.Address.GroupAbbrCollection
                        = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    destDeviceData.Address.ProgramKeyCollection
                        = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            #endregion

            #region 認証情報変換
            // When the source has no authentication data, Authentication is never assigned here
            // and keeps whatever the new CDeviceData holds.
            if (_DeviceData.Authentication != null)
            {
                NOP.Device.UserAuth.CAuthSetting IncAuthSetting = null;

                destDeviceData.Authentication = new NOP.Device.CAuthentication();

                #region 認証設定情報変換
                // The user-select flag is read from the application option, so _AppOption must be
                // non-null whenever authentication data is present; without authentication the
                // option is not read at all.
                bool isUserSelect = _AppOption.BulkFunctionConvertUserSelect;
                destDeviceData.Authentication.AuthSetting
                    = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting,
                                               ref IncAuthSetting, isUserSelect);
                #endregion

                #region 利用者認証情報のリスト変換
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    destDeviceData.Authentication.UserCollection
                        = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                #endregion

                #region トラック権限情報のリスト変換

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // Only the track conversion receives IsMonochrome; nothing else in this method
                    // reads it.
                    destDeviceData.Authentication.TrackCollection
                        = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection,
                                                   _AppOption, IsMonochrome);
                }
                #endregion
            }
            #endregion

            return destDeviceData;
        }
    }
}
