/*
 * Converts a v54 device record and its device data into newly built v711 objects by copying fields
 * one to one, with no checks between fields. DevicetoV711 handles the device identity fields.
 * DataDatatoV711 builds the address book and the authentication section and hands each list to a
 * per-type converter. It only fills a section or list that is present in the source. Both methods
 * are static and keep no state.
 */
using System;
using System.Text;
using v711 = DRADEVIO.bt.psa.v4.DataObjectV711;
using v54 = DRADEVIO.bt.psa.v4.DataObjectV54;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V54toV711 {
    public class CConvertDevice {
        /// <summary>
        /// Device以下の型置き換え
        /// </summary>
        /// <remarks>
        /// プロパティ単位での置き換え（項目間の妥当性チェックは実施しない）
        /// </remarks>
        /// <param name="_Device">変換前変数</param>
        /// <returns>変換後変数</returns>
        public static v711.CDevice DevicetoV711(v54.CDevice _Device) {
            // Only the six fields below are copied; every other member keeps the value the v711
            // constructor gave it. A null _Device makes the first property read throw
            // NullReferenceException.
            v711.CDevice device = new v711.CDevice();

            device.FWVersion = _Device.FWVersion;
            device.HostAddress = _Device.HostAddress;
            device.MacAddress = _Device.MacAddress;
            device.ModelName = _Device.ModelName;
            device.SysName = _Device.SysName;
            device.SysObjectId = _Device.SysObjectId;

            return device;
        }

        /// <summary>
        /// DeviceData以下の型置き換え
        /// </summary>
        /// <remarks>
        /// プロパティ単位での置き換え（項目間の妥当性チェックは実施しない）
        /// </remarks>
        /// <param name="_DeviceData">変換前変数</param>
        /// <returns>変換後変数</returns>
        public static v711.Device.CDeviceData DataDatatoV711(v54.Device.CDeviceData _DeviceData, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome) {
            // The result always gets a new, non-null Address, even when the source has none,
            // whereas Authentication is only created when the source carries one.
            v711.Device.CDeviceData devicedata = new v711.Device.CDeviceData();

            //*****************************************************************************
            // アドレス変換
            //*****************************************************************************
            devicedata.Address = new v711.Device.CAddress();
            // A null source Address, or a null list inside it, leaves the matching v711 list at
            // whatever the CAddress constructor set.
            if (_DeviceData.Address != null) {
                // 個人リスト
                if (_DeviceData.Address.AbbrCollection != null) {
                    devicedata.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                // グループリスト
                if (_DeviceData.Address.GroupAbbrCollection != null) {
                    devicedata.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                // ワンタッチリスト
                if (_DeviceData.Address.ProgramKeyCollection != null) {
                    devicedata.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            //*****************************************************************************
            // 認証設定
            //*****************************************************************************
            if (_DeviceData.Authentication != null) {

                // 認証設定変換準備
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting v711authsetting = null;

                // _AppOption is only read inside this branch, so it may be null only when the
                // source has no Authentication. Its BulkFunctionConvertUserSelect flag goes to the
                // auth-setting conversion together with a by-ref target that starts out null.
                devicedata.Authentication = new v711.Device.CAuthentication();

                 // ユーザーパスワードの変換オプションの取得
                bool AppOption = _AppOption.BulkFunctionConvertUserSelect;

                // 認証設定
                devicedata.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref v711authsetting, AppOption);

                // ユーザ認証帳
                if (_DeviceData.Authentication.UserCollection != null) {
                    // The user list receives the whole _AppOption plus IsMonochrome, while the
                    // track list below receives IsMonochrome alone.
                    devicedata.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }

                // アカウント認証帳
                if (_DeviceData.Authentication.TrackCollection != null) {
                    devicedata.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }

            return devicedata;
        }
    }
}
