/*
 * Converts a V7.11 device description and its stored settings into newly created V4.0 objects.
 * DeviceToV40 copies the device identity values one by one. DataDataToV40 builds the address-book
 * and authentication sections by passing each V7.11 sub-collection to the matching converter in
 * the V711toV40 namespaces. Sections and collections that are null in the source are skipped, so
 * the result keeps whatever the newly constructed V4.0 objects hold for them.
 */
using System;
using System.Text;

using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV40.Address;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV40.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV40.Common;


using DataObjectV711 = DRADEVIO.bt.psa.v4.DataObjectV711;
using DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV40
{
    /// <summary>
    /// CDeviceをとCDevice（詳細まで変更前）の相互変換を行います。
    /// </summary>
	public class CConvertDevice
	{
        #region CDevice取得変換
        /// <summary>
        /// V7.11のデータをV4.0のデータに変換する。
        /// </summary>
        /// <param name="_Device">V7.11のデータ</param>
        /// <returns>V4.0のデータ</returns>
        public static DataObjectV40.CDevice DeviceToV40(DataObjectV711.CDevice _Device)
        {
            // Only these six identity values are carried over, and a null _Device throws
            // NullReferenceException at the first read.
            DataObjectV40.CDevice result = new DataObjectV40.CDevice();
            result.FWVersion = _Device.FWVersion;
            result.HostAddress = _Device.HostAddress;
            result.MacAddress = _Device.MacAddress;
            result.ModelName = _Device.ModelName;
            result.SysName = _Device.SysName;
            result.SysObjectId = _Device.SysObjectId;
            return result;
        }
        #endregion

        #region CDeviceData取得変換
        /// <summary>
        /// V7.11のCDeviceDataをV4.0CDeviceDataに変換する。
        /// </summary>
        /// <param name="_DeviceData">V7.11のCDeviceData</param>
        /// <param name="_AppOption">アプリケーションオプション</param>
        /// <returns>V4.0CDeviceData</returns>
        public static DataObjectV40.Device.CDeviceData DataDataToV40(DataObjectV711.Device.CDeviceData _DeviceData, CAppOption _AppOption)
        {
            DataObjectV40.Device.CDeviceData result = new DataObjectV40.Device.CDeviceData();

            // The V4.0 address container is created even when the source has no address data, so
            // the result always has a non-null Address; its collections keep the constructor's
            // values unless the matching source collection is present.
            result.Address = new DataObjectV40.Device.CAddress();
            // アドレス帳
            if (_DeviceData.Address != null)
            {
                // アドレス帳
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    result.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                // グループアドレス帳
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    result.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                // プログラムキー
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    result.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // 認証情報
            if (_DeviceData.Authentication != null)
            {
                // Starts null and is passed by reference so the auth-setting converter can hand
                // back the object it fills; this method does not read it afterwards.
                DataObjectV40.Device.UserAuth.CAuthSetting destAuthSet = null;
                result.Authentication = new DataObjectV40.Device.CAuthentication();
                // 認証機能設定
                bool cycleSwitch = _AppOption.BulkFunctionConvertUserSelect;
                result.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref destAuthSet, cycleSwitch);

                // ユーザリスト
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // The user-list converter receives the whole option set, while the track
                    // converter below gets only its collection.
                    result.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }

                // ユーザトラック
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    result.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                }
            }
            // Authentication is assigned only inside the check above, so it stays as the new
            // CDeviceData leaves it when the source has none.
            return result;
        }
        #endregion
	}
}
