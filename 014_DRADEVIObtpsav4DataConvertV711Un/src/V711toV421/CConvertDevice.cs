/*
 * Builds V421 device objects from V711 ones. DeviceToV421 copies a device's identity values into a
 * new object. DataDataToV421 assembles device data by passing the address and authentication
 * collections to per-type converters, and skips each part whose source is null. The two methods
 * share no state and can be called in either order.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV421;
using DRADEVIO.bt.psa.v4.DataObjectV421.Device;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV421
{
    /// <summary>
    /// コンバートしたDeviceのデータを渡す
    /// </summary>
    public class CConvertDevice
    {

        #region "def"

        /// <summary>
        /// CDeviceの階層アイテムをV421に変更
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns>V421のCDevice階層アイテム</returns>
        public static DataObjectV421.CDevice DeviceToV421(DataObjectV711.CDevice _Device)
        {

            //***CDevice
            DataObjectV421.CDevice devTmp = new DataObjectV421.CDevice();
            // Only these six values are carried across; any other member of the new V421 CDevice
            // keeps whatever its constructor gave it.
            devTmp.FWVersion = _Device.FWVersion;
            devTmp.HostAddress = _Device.HostAddress;
            devTmp.MacAddress = _Device.MacAddress;
            devTmp.ModelName = _Device.ModelName;
            devTmp.SysName = _Device.SysName;
            devTmp.SysObjectId = _Device.SysObjectId;

            return devTmp;
        }

        /// <summary>
        /// CDevice CDeviceDataをV421に変更
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <param name="_AppOption"></param>
        /// <returns>V421のCDeviceData</returns>
        public static CDeviceData DataDataToV421(DataObjectV711.Device.CDeviceData _DeviceData, CAppOption _AppOption)
        {
            //★こちらにて作成
            CDeviceData write = new CDeviceData();
            // Address is created before the null check, so the result always has an Address, left
            // empty when the source has none; Authentication below is created only when the source
            // has one.
            write.Address = new DataObjectV421.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                // Each collection is converted only when it is present; a null source collection
                // leaves the matching V421 collection at whatever a new CAddress holds.
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    write.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    write.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    write.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            //認証
            if (_DeviceData.Authentication != null)
            {
                write.Authentication = new DataObjectV421.Device.CAuthentication();

                // _null is passed by ref as null, so no existing setting is handed to ConvertItem
                // as its target.
                DataObjectV421.Device.UserAuth.CAuthSetting _null = null;
                // _AppOption is dereferenced here, so it must not be null whenever the source has
                // Authentication; when the source has none, the option is never read.
                bool useNotCurrentUser = _AppOption.BulkFunctionConvertUserSelect;
                write.Authentication.AuthSetting =
                    UserAuth.CAuthSetting.ConvertItem(
                        _DeviceData.Authentication.AuthSetting, ref _null, useNotCurrentUser);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    write.Authentication.UserCollection = UserAuth.CUser.CreateCollection(
                        _DeviceData.Authentication.UserCollection, _AppOption);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    write.Authentication.TrackCollection =
                        UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                }
            }

            return write;
        }

        #endregion

    }
}
