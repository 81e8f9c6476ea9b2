/*
 * Translates device information from the V515s data objects into the V79 ones. DevicetoV79 copies
 * the six identity fields of a device. DataDatatoV79 creates the V79 containers itself and hands
 * each address book and authentication collection to its own converter class in the V515stoV79
 * namespace. The two methods share no state and can be called in any order. The application
 * options go only to the user converter, and the monochrome flag only to the account converter.
 */
using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using System;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V515stoV79
{
    public class CConvertDevice
    {
        #region CDevice
        /// <summary>
        /// 機器情報(CDevice)変換
        /// </summary>
        /// <param name="_Device">変換元</param>
        /// <returns>変換後</returns>
        public static CDevice DevicetoV79(
            DataObjectV515s.CDevice _Device)
        {
            CDevice dsV79 = null;
            // Each value is assigned straight from the source, so a null _Device throws
            // NullReferenceException when its first property is read.
            dsV79 = new CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId,
            };

            return dsV79;
        }
        #endregion

        #region CDeviceData
        /// <summary>
        /// 機器情報(機器情報データ部分)変換
        /// </summary>
        /// <param name="_DeviceData">変換元</param>
        /// <param name="oAppOption">アプリケーション・オプション情報</param>
        /// <param name="IsMonochrome">機器の出力がモノクロの場合True</param>
        /// <returns>変換後</returns>
        public static CDeviceData DataDatatoV79(
            DataObjectV515s.Device.CDeviceData _DeviceData, CAppOption oAppOption, bool IsMonochrome)
        {
            CDeviceData dataV79 = null;

            // 機器情報 - 機器情報データ部分
            dataV79 = new CDeviceData();

            // 機器情報 - 機器情報データ部分 - アドレス帳
            dataV79.Address = new CAddress();
            // The address book container is created even when the source has none, so the result
            // always carries an Address. A null source collection leaves that member as the new
            // CAddress sets it.
            if (_DeviceData.Address != null)
            {
                // アドレス帳 - アドレス帳
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    dataV79.Address.AbbrCollection =
                        DataConvertV79.UnityToUnity.V515stoV79.Address.CAbbr.CreateCollection(
                            _DeviceData.Address.AbbrCollection);
                }

                // アドレス帳 - グループアドレス帳
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    dataV79.Address.GroupAbbrCollection =
                        DataConvertV79.UnityToUnity.V515stoV79.Address.CGroupAbbr.Convert(
                            _DeviceData.Address.GroupAbbrCollection);
                }

                // アドレス帳 - 直接入力キー
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    dataV79.Address.ProgramKeyCollection =
                        DataConvertV79.UnityToUnity.V515stoV79.Address.CProgramKey.Convert(
                            _DeviceData.Address.ProgramKeyCollection);
                }
            }

            // 機器情報 - 機器情報データ部分 - 機器認証
            if (_DeviceData.Authentication != null)
            {
                // 機器情報 - 機器情報データ部分 - 機器認証 - 機器認証の設定
                dataV79.Authentication = new CAuthentication();
                // dest starts as null and is passed by ref, and the value the converter returns is
                // what is stored in AuthSetting.
                DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting dest = null;
                dataV79.Authentication.AuthSetting =
                    DataConvertV79.UnityToUnity.V515stoV79.UserAuth.CAuthSetting.ConvertItem(
                        _DeviceData.Authentication.AuthSetting, ref dest);
                
                // 機器情報 - 機器情報データ部分 - 機器認証 - ユーザー
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    dataV79.Authentication.UserCollection =
                        DataConvertV79.UnityToUnity.V515stoV79.UserAuth.CUser.CreateCollection(
                            _DeviceData.Authentication.UserCollection, oAppOption);
                }

                // 機器情報 - 機器情報データ部分 - 機器認証 - アカウント
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    dataV79.Authentication.TrackCollection =
                        DataConvertV79.UnityToUnity.V515stoV79.UserAuth.CTrack.CreateCollection(
                            _DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
                // When the source has no Authentication, the result keeps whatever the new
                // CDeviceData holds for it, unlike Address, which is always replaced.
                return dataV79;
        }
        #endregion

    }
}
