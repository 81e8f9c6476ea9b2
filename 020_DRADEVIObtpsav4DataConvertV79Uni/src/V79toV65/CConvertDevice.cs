/*
 * Converts V79 device objects into their V65 counterparts. DevicetoV65 copies a device's identity
 * fields into a new V65 device. DataDatatoV65 builds the V65 device data by passing each address
 * and authentication collection to its V65 converter in turn. Source sections and collections that
 * are null are skipped, so the matching destination members are never assigned here. The
 * application options and the monochrome flag are not used directly; they are only passed on to
 * the authentication converters.
 */
using System;
using System.Text;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV65;
using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV65
{
    /// <summary>
    /// 既存D.SとのConvert作成
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// CDeviceを格納
        /// 2011/10/05　リンク分離対応
        /// </summary>
        /// <param name="_Device">UV登録PluginからのDevice情報</param>
        /// <returns>F相変換用</returns>
        public static DataObjectV65.CDevice DevicetoV65(DataObjectV79.CDevice _Device)
        {
            // Only these six properties are carried over; any other V65 device member keeps the
            // value the V65 constructor gave it.
            return new DataObjectV65.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
        }



        /// <summary>
        /// V79のデバイスデータ（アドレス・認証情報）をD.S変換オブジェクトへ変換
        /// </summary>
        public static DataObjectV65.Device.CDeviceData DataDatatoV65(DataObjectV79.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            DataObjectV65.Device.CDeviceData DeviceData = new DataObjectV65.Device.CDeviceData();

            #region Address
            // The address container is created even when the source has no address data, so
            // callers always get a non-null Address. In that case its collections are simply left
            // unassigned.
            DeviceData.Address = new DataObjectV65.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    DeviceData.Address.AbbrCollection = V79toV65.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    DeviceData.Address.GroupAbbrCollection = V79toV65.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    DeviceData.Address.ProgramKeyCollection = V79toV65.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            #endregion
            #region Authentication
            // Unlike Address, Authentication is created only when the source has it; otherwise
            // DeviceData.Authentication is never assigned by this method.
            if (_DeviceData.Authentication != null)
            {
                //設定制御用変数
                DataObjectV65.Device.UserAuth.CAuthSetting Auth = null;

                DeviceData.Authentication = new DataObjectV65.Device.CAuthentication();
                //まとめて変換登録
                bool UserSelect = _AppOption.BulkFunctionConvertUserSelect;
                // _AppOption is dereferenced here, so it must be non-null whenever the source
                // carries authentication data. AuthSetting is converted without a null check,
                // while the user and track collections below are each guarded by one.
                DeviceData.Authentication.AuthSetting = V79toV65.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref Auth, UserSelect);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // 複数ユーザーの契約判定処理
                    DeviceData.Authentication.UserCollection = V79toV65.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // 複数ユーザーの契約判定処理
                    DeviceData.Authentication.TrackCollection = V79toV65.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }
            }
            #endregion
            return DeviceData;
        }
    }
}
