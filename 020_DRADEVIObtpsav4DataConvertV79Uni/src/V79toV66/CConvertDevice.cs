/*
 * Builds V66 device objects from V79 ones. DevicetoV66 copies six identification values into a new
 * V66 CDevice. DataDatatoV66 assembles a V66 CDeviceData by handing each address collection and
 * authentication part that is present to the V79toV66 Address and UserAuth converters. It passes
 * the application options and the monochrome flag to the converters that take them.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using AddressConvert = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV66.Address;
using UserAuthConvert = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV66.UserAuth;

using DataObject = DRADEVIO.bt.psa.v4.DataObjectV79;
using DataObject66 = DRADEVIO.bt.psa.v4.DataObjectV66;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV66
{
    /// <summary>
    /// データ変換クラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// 機器情報
        /// </summary>
        /// <param name="_Device">機器情報（変換元）</param>
        /// <returns>機器情報（変換後）</returns>
        public static DataObject66.CDevice DevicetoV66(DataObject.CDevice _Device)
        {
            // Only these six members are set, and every other member keeps the V66 constructor
            // default. A null _Device throws here.
            DataObject66.CDevice A_Device66 = new DataObject66.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };

            return A_Device66;
        }

        /// <summary>
        /// 機器から収集した機器情報
        /// </summary>
        /// <param name="_DeviceData">機器から収集した機器情報</param>
        /// <param name="_AppOption">プラグイン一括登録条項動作モードオプション情報</param>
        /// <param name="IsMonochrome">対応色数モノクロ</param>
        /// <returns>機器から収集した機器情報</returns>
        public static DataObject66.Device.CDeviceData DataDatatoV66(DataObject.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            DataObject66.Device.CDeviceData A_DeviceData66 = new DataObject66.Device.CDeviceData();

            // 宛先情報
            A_DeviceData66.Address = new DataObject66.Device.CAddress();
            // The V66 Address object is always created, even when the source has none. Each
            // collection is converted only when its source is not null, and otherwise stays as the
            // constructor left it.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    // Abbreviated entries use CreateCollection, while group entries and program
                    // keys use Convert.
                    A_DeviceData66.Address.AbbrCollection = AddressConvert.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    A_DeviceData66.Address.GroupAbbrCollection = AddressConvert.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    A_DeviceData66.Address.ProgramKeyCollection = AddressConvert.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            //	認証
            if (_DeviceData.Authentication != null)
            {
                // A_DestSetting starts as null and is passed by ref. The converted result is what
                // gets stored on the new authentication object.
                DataObject66.Device.UserAuth.CAuthSetting A_DestSetting = null;

                A_DeviceData66.Authentication = new DataObject66.Device.CAuthentication();
                // _AppOption is read only inside this block, so a null option matters only when
                // the source has authentication data. The same option is also passed to the user
                // and track converters.
                bool A_boolOption = _AppOption.BulkFunctionConvertUserSelect;
                // AuthSetting is passed on without its own null check, whereas the user and track
                // collections below are checked first.
                A_DeviceData66.Authentication.AuthSetting = UserAuthConvert.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref A_DestSetting, A_boolOption);
                
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    A_DeviceData66.Authentication.UserCollection = UserAuthConvert.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // IsMonochrome is used only for the track collection conversion.
                    A_DeviceData66.Authentication.TrackCollection = UserAuthConvert.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }
            };

            // When the source has no authentication data, Authentication keeps whatever the V66
            // CDeviceData constructor set.
            return A_DeviceData66;
        }

    }
}
