/*
 * Converts device records to the V7.27 object model. DevicetoV727 copies six identity fields into
 * a fresh CDevice. DataDatatoV727 builds a new CDeviceData and hands the address-book and
 * authentication branches to their per-type converters. It passes the app option and the
 * monochrome flag down to the user and track converters. Source branches that are null are
 * skipped, so those parts of the result keep whatever the newly constructed objects hold.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V65toV727
{
    using System;
    using DataObjectV65 = DRADEVIO.bt.psa.v4.DataObjectV65;
    using DataObjectV727 = DRADEVIO.bt.psa.v4.DataObjectV727;
    using DataConvertV727 = DRADEVIO.bt.psa.v4.DataConvertV727;

    /// <summary>CDeviceの変換（V6.5 ⇒ V7.27）</summary>
    public class CConvertDevice
    {
        /// <summary>Device情報の変換</summary>
        public static DataObjectV727.CDevice DevicetoV727(DataObjectV727.CDevice _Device)
        {
            // The parameter is already a V7.27 device; a new instance is returned rather than the
            // same reference, so later edits to the result do not reach _Device.
            return new DataObjectV727.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
        }

        /// <summary>DeviceData情報の変換（アドレス帳）</summary>
        /// <param name="_DeviceData">代入先クラス</param>
        /// <param name="_AppOption">アプリの稼動Option</param>
        /// <param name="IsMonochrome">true: カラー機でない機器</param>
        /// <returns></returns>
        public static DataObjectV727.Device.CDeviceData DataDatatoV727(DataObjectV65.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome)
        {
            DataObjectV727.Device.CDeviceData _DeviceDataNew = new DataObjectV727.Device.CDeviceData();

            // アドレス帳情報
            _DeviceDataNew.Address = new DataObjectV727.Device.CAddress();
            // Address is created above even when the source has none, so the result always has a
            // non-null Address; each collection is replaced only when its source collection
            // exists, otherwise it keeps the value the new CAddress was built with.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _DeviceDataNew.Address.AbbrCollection = DataConvertV727.UnityToUnity.V65toV727.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _DeviceDataNew.Address.GroupAbbrCollection = DataConvertV727.UnityToUnity.V65toV727.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _DeviceDataNew.Address.ProgramKeyCollection = DataConvertV727.UnityToUnity.V65toV727.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // 認証情報
            if (_DeviceData.Authentication != null)
            {
                // Unlike Address, Authentication is created only when the source has one, so
                // without it the field stays as the CDeviceData constructor left it.
                _DeviceDataNew.Authentication = new DataObjectV727.Device.CAuthentication();
                {
                    // Passed by ref as null, so the converter gets no existing target object; only
                    // its return value is stored.
                    DataObjectV727.Device.UserAuth.CAuthSetting _AuthSetting = null;
                    bool bolUserSelect = _AppOption.BulkFunctionConvertUserSelect;
                    _DeviceDataNew.Authentication.AuthSetting = DataConvertV727.UnityToUnity.V65toV727.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _AuthSetting, bolUserSelect);
                }
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Users receive the whole app option plus the monochrome flag, while tracks
                    // below receive only the flag.
                    _DeviceDataNew.Authentication.UserCollection = DataConvertV727.UnityToUnity.V65toV727.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _DeviceDataNew.Authentication.TrackCollection = DataConvertV727.UnityToUnity.V65toV727.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }


            return _DeviceDataNew;
        }
    }
}
