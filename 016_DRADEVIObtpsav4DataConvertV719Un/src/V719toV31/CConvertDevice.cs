/*
 * Converts device data from the DataObjectV719 model to the DataObjectV31 model by building new
 * V31 objects and filling them from the source. DeviceToV31 copies six identifying fields of a
 * device one to one. DataDataToV31 builds the address book and authentication parts of the result.
 * It hands each non-null source collection to the matching Address or UserAuth converter. The
 * application options are passed only to the authentication conversions that use them.
 */
using System;
using System.Text;

using DRADEVIO.bt.psa.v3.DataObjectV31;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth;

using DRADEVIO.bt.psa.v4.DataObjectV719;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;

// 2012/03/08 DRANENEX ADD
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV31
{
    /// <summary>
    /// DataObjectV719 → DataObjectV31 への変換コンバータクラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// デバイス情報変換メソッド
        /// </summary>
        /// <param name="_Device">DataObjectV719の機器情報インスタンスを取得する。</param>
        /// <returns>デバイス情報インスタンスを返す。</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV31.CDevice
            DeviceToV31(DRADEVIO.bt.psa.v4.DataObjectV719.CDevice _Device)
        {
            // デバイス情報設定
            return new DRADEVIO.bt.psa.v3.DataObjectV31.CDevice()
            {
                // FWバージョン
                FWVersion = _Device.FWVersion,
                // ホストアドレス
                HostAddress = _Device.HostAddress,
                // MACアドレス
                MacAddress = _Device.MacAddress,
                // 機器名
                ModelName = _Device.ModelName,
                // ホスト名
                SysName = _Device.SysName,
                // システムOID
                SysObjectId = _Device.SysObjectId
            };
        }

        /// <summary>
        /// 機器情報（アドレス帳データなど）変換メソッド
        /// </summary>
        /// <param name="_DeviceData">DataObjectV719の機器情報（アドレス帳データなど）インスタンスを取得する。</param>
        /// <param name="_AppOption">アプリオプション情報を取得する。</param>
        /// <returns>機器情報（アドレス帳データなど）インスタンスを返す。</returns>
		public static DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData
            DataDataToV31(DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData _DeviceData
                        , DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption)
        {
            // The result always gets a new Address object, even when the source has none.
            // Authentication is assigned only when the source carries one.
            DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData ret_device 
                    = new DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData();

            // アドレス帳（個別短縮先＋グループ短縮先＋プログラムキー）
            // アドレス帳情報
            ret_device.Address = new DRADEVIO.bt.psa.v3.DataObjectV31.Device.CAddress();
            // When the source address is null, the new Address stays empty. Each of its three
            // collections is converted only when present in the source, so a missing one keeps
            // whatever a fresh V31 CAddress starts with.
            if (_DeviceData.Address != null)
            {

                //--> 2012/01/28 DRANENEX MOD START
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    // 短縮先情報
                    ret_device.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                //<-- 2012/01/28 DRANENEX MOD END

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    // グループ短縮先情報
                    ret_device.Address.GroupAbbrCollection
                        = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    // プログラムキー情報
                    ret_device.Address.ProgramKeyCollection
                        = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }

            }


            // 認証情報(ユーザ情報＋トラック情報）
            if (_DeviceData.Authentication != null)
            {
                // 認証設定情報
                DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting ret_SettingAuth = null;
                // Authentication is created only inside this branch. A null source Authentication
                // leaves the result's Authentication as the V31 CDeviceData constructor sets it.
                ret_device.Authentication = new DRADEVIO.bt.psa.v3.DataObjectV31.Device.CAuthentication();
                //2012/03/08 DRANENEX CHG START
                //V3.71からの設定値等を使うため、アプリオプションから設定値を取得する。
                bool bIrefAndAuthlicenceLevel = _AppOption.BulkFunctionConvertUserSelect;
                // ret_SettingAuth starts as null and is passed by ref so ConvertItem can fill it,
                // but its value is not read afterwards. AuthSetting is passed without the null
                // check the collections get. The flag is read from _AppOption, so _AppOption must
                // not be null whenever the source has authentication data, or this line throws a
                // NullReferenceException.
                ret_device.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref ret_SettingAuth, bIrefAndAuthlicenceLevel);
                //2012/03/08 DRANENEX CHG END

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // ユーザ情報
                    ret_device.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }

                // Tracks are converted without the application options, unlike users.
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // トラック情報
                    ret_device.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                }
            }
            // _DeviceData itself must be non-null; every branch above dereferences it.
            return ret_device;
        }

    }
}
