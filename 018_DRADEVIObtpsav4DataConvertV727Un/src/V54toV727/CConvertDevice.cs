/*
 * Builds the V727 device objects from their V54 counterparts. DevicetoV727 copies the six device
 * identity fields straight across. DataDatatoV727 builds a new device-data object from the address
 * book and the authentication settings, handing each sub-collection to its own converter class. It
 * passes the application options and the monochrome flag down to the user and track converters.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;
using V727 = DRADEVIO.bt.psa.v4.DataObjectV727;
using V54 = DRADEVIO.bt.psa.v4.DataObjectV54;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V54toV727
{
    public class CConvertDevice
    {

        //  PSAv4Common 開始
        #region メソッドのオーバーロード(データほぼコピー / 統合 / PSA v4向けST)

        #region DevicetoV727(_Device) - デバイス変換【CDevice】
        /// <summary>
        /// デバイス変換【CDevice】
        /// </summary>
        /// <param name="_Device">V54.CDeviceクラス</param>
        /// <returns>V727.CDeviceクラス</returns>
        public static V727.CDevice DevicetoV727(V54.CDevice _Device)
        {
            // The source must not be null; each value is assigned straight across with no checking
            // or mapping.
            return new V727.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
        }
        #endregion

        #region DataDatatoV727(_DeviceData) - デバイス展開データ変換開始【CDeviceData】
        /// <summary>
        /// デバイス展開データ変換開始【CDeviceData】
        /// </summary>
        /// <param name="_DeviceData">V54.CDeviceDataクラス</param>
        /// <param name="_AppOption">APPオプションクラス</param>
        /// <param name="IsMonochrome">モノクロフラグ</param>
        /// <returns>V727.CDeviceDataクラス</returns>
        public static V727.Device.CDeviceData DataDatatoV727(V54.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome)
        {
            V727.Device.CDeviceData Device = new V727.Device.CDeviceData();

            #region アドレス帳(Address)
            // The address container is created even when the source has no address book, so
            // callers always get a non-null Address; a sub-collection that is null in the source
            // keeps whatever the new CAddress starts with.
            Device.Address = new V727.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                // 単独宛先(AbbrCoolection)変換
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    Device.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                // グループ宛先(GroupAbbrCollection)変換
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    Device.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                // プログラムキー(ProgramKey)変換
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    Device.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            #endregion

            #region 認証設定(Authentacation)
            // Unlike Address, Authentication stays unset when the source has none, and _AppOption
            // is read only inside this branch.
            if (_DeviceData.Authentication != null)
            {
                Device.Authentication = new V727.Device.CAuthentication();
                V727.Device.UserAuth.CAuthSetting setting = null;

                bool bDel = _AppOption.BulkFunctionConvertUserSelect;
                // AuthSetting is converted without a null check of its own; setting starts null
                // and is passed by ref, and the BulkFunctionConvertUserSelect option goes in as
                // the third argument.
                Device.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref setting, bDel);
                // ユーザー認証情報(UserCollection)変換
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Users get both the options and the monochrome flag, while the tracks below
                    // get only the flag.
                    Device.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }
                // 部門別集計管理(IDトラック情報)(TrackCollection)変換
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    Device.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            #endregion

            return Device;
        }
        #endregion

        #endregion

    }
}
