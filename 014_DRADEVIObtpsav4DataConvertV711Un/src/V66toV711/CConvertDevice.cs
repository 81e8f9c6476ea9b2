/*
 * Upgrades device data to the V711 object model. DevicetoV711 copies a device's identifying fields
 * into a fresh object. DataDatatoV711 walks a V66 device data tree and hands each address book and
 * authentication part to the matching per-type converter, skipping any part whose source is null.
 * The two methods share no state and can be called in any order.
 */
using System;
using System.Text;
using V711UserAuthFV4 = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V66toV711
{
    public class CConvertDevice
    {

        /// <summary>
        /// Returns a new device with only FWVersion, HostAddress, MacAddress, ModelName, SysName
        /// and SysObjectId set from the source; every other property keeps what the constructor
        /// gives it, and a null argument throws on the first property read.
        /// </summary>
        public static DataObjectV711.CDevice DevicetoV711(DataObjectV711.CDevice _Device)
        {
            DataObjectV711.CDevice newDevice = new DataObjectV711.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };

            return newDevice;
        }


        /// <summary>
        /// メソッド名：DataDatatoV711
        /// 機　　　能：データオブジェクトのバージョンアップ
        /// </summary>
        /// <param name="_DeviceData">変換前データオブジェクト</param>
        /// <param name="_AppOption"></param>
        /// <param name="IsMonochrome"></param>
        /// <returns>変換後データオブジェクト</returns>
        public static CDeviceData DataDatatoV711(DataObjectV66.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            CDeviceData newDeviceData = new CDeviceData();

            #region アドレス帳
            // The address book is created even when the source has none, so the result always has
            // a non-null Address; each of its three collections stays unset unless the matching
            // source collection is non-null.
            newDeviceData.Address = new DataObjectV711.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    newDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    newDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    newDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            #endregion アドレス帳

            #region 認証
            if (_DeviceData.Authentication != null)
            {
                // dest is passed by reference as null, and the value stored is ConvertItem's
                // return value, not dest.
                V711UserAuthFV4.CAuthSetting dest = null;
                // Unlike Address, Authentication stays null in the result when the source has
                // none; _AppOption is read only inside this branch, so it must be non-null
                // whenever Authentication is present.
                newDeviceData.Authentication = new DataObjectV711.Device.CAuthentication();
                bool SpecifyServiceTypeConvert = _AppOption.BulkFunctionConvertUserSelect;

                newDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref dest, SpecifyServiceTypeConvert);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Users receive both the app option and the monochrome flag, while tracks
                    // receive only the monochrome flag.
                    newDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    newDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection,IsMonochrome);
                }
            }
            #endregion 認証
            return newDeviceData;
        }
    }
}
