/*
 * Builds the newer device objects for a conversion step. DevicetoV727 copies six identity fields
 * of a device into a fresh object. DataDatatoV727 assembles device data from an address part and
 * an authentication part. It maps none of the collections itself: each one goes to a per-type
 * converter in the Address or UserAuth namespace, and null source parts are skipped. The
 * application option and the monochrome flag are only passed along to those converters.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV727;
using DRADEVIO.bt.psa.v4.DataObjectV613.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V613toV727
{
    /// <summary>機器情報</summary>
    public class CConvertDevice
    {
        /// <summary>デバイスの転送</summary>
        /// <param name="_Device">転送元</param>
        /// <returns>転送先(V727)</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.CDevice DevicetoV727(DRADEVIO.bt.psa.v4.DataObjectV727.CDevice _Device)
        {
            // A new object is returned rather than the argument, so later changes to the result do
            // not touch the source device.
            CDevice DeviceV727new = new CDevice();

            DeviceV727new.FWVersion = _Device.FWVersion;
            DeviceV727new.HostAddress = _Device.HostAddress;
            DeviceV727new.MacAddress = _Device.MacAddress;
            DeviceV727new.ModelName = _Device.ModelName;
            DeviceV727new.SysName = _Device.SysName;
            DeviceV727new.SysObjectId = _Device.SysObjectId;
            return DeviceV727new;
        }
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.CDeviceData DataDatatoV727(DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.CDeviceData DataDataV727new = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.CDeviceData();
            // データ管理
            DataDataV727new.Address = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.CAddress();
            // The Address container is created before this check, so the result always has a
            // non-null Address even when the source has none. Each collection inside keeps its
            // constructor value when its source collection is null.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    DataDataV727new.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    DataDataV727new.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    DataDataV727new.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            // 認証情報
            if (_DeviceData.Authentication != null)
            {
                // This starts as null and is passed by ref to ConvertItem, which may set it. It is
                // not read again in this method.
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CAuthSetting convertSetting = null;
                DataDataV727new.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.CAuthentication();
                // The option is read once here and passed as the flag argument of ConvertItem. It
                // has no other effect in this method.
                Boolean bFlg = _AppOption.BulkFunctionConvertUserSelect;/* 変換実施フラグ */
                DataDataV727new.Authentication.AuthSetting =
                        UserAuth.CAuthSetting.ConvertItem(
                         _DeviceData.Authentication.AuthSetting,
                         ref convertSetting, bFlg);
                // Unlike Address, Authentication is only created when the source has one.
                // Otherwise the new data object keeps whatever its constructor set.
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    DataDataV727new.Authentication.UserCollection = UserAuth.CUser.CreateCollection(
                            _DeviceData.Authentication.UserCollection,
                            _AppOption,
                            IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    DataDataV727new.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(
                            _DeviceData.Authentication.TrackCollection,
                            IsMonochrome);
                }
            }
            return DataDataV727new;
        }
    }
}
