/*
 * Builds V79 device objects from earlier device data. DevicetoV79 copies six identification fields
 * into a fresh CDevice. DataDatatoV79 assembles a fresh CDeviceData by handing each address and
 * authentication sub-collection to its own converter class. Each sub-collection is converted only
 * when the source holds it, so absent parts keep whatever the new destination objects start with.
 * The application options and the monochrome flag are passed on to the user and track converters,
 * and the options also decide how the authentication setting is converted.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.EnumDefine;
using DRADEVIO.bt.psa.v4.DataObjectV65.Device;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V65toV79
{
    /// <summary>
    /// 管理情報データ情報(集計)
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// 装置情報変換
        /// </summary>
        /// <param name="_Device">管理装置情報</param>
        /// <returns>管理装置情報</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.CDevice DevicetoV79(DRADEVIO.bt.psa.v4.DataObjectV79.CDevice _Device)
        {

            // A new object is returned rather than the argument, so every field other than the six
            // copied below keeps the value a freshly constructed CDevice has.
            DRADEVIO.bt.psa.v4.DataObjectV79.CDevice Device = new DRADEVIO.bt.psa.v4.DataObjectV79.CDevice();

            Device.FWVersion = _Device.FWVersion;
            Device.HostAddress = _Device.HostAddress;
            Device.MacAddress = _Device.MacAddress;
            Device.ModelName = _Device.ModelName;
            Device.SysName = _Device.SysName;
            Device.SysObjectId = _Device.SysObjectId;

            return Device;
        }
        
        /// <summary>
        /// データ情報変換
        /// </summary>
        /// <param name="_DeviceData">データ情報</param>
        /// <param name="_AppOption">アプリケーションオプション設定情報</param>
        /// <returns>データ情報</returns>
        /// <remarks>V79コンバータ用</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData DataDatatoV79(CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            // 返却リスト
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData DestinationDevice = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData();

            // The Address container is created even when the source has no address data, so
            // callers always get a non-null Address; its three collections are filled only from
            // source collections that are not null.
            DestinationDevice.Address = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                // 短縮情報
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    DestinationDevice.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V65toV79.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                // 短縮グループ情報
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    DestinationDevice.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V65toV79.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                // ワンタッチ情報
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    DestinationDevice.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V65toV79.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // 管理情報本体
            if (_DeviceData.Authentication != null)
            {
                // Receives the ref result of ConvertItem; the method's return value is what gets
                // stored, and this local is not read afterwards.
                CAuthSetting dest = null;

                DestinationDevice.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.CAuthentication();
                // Whether user-selected bulk function settings take part in the authentication
                // conversion comes from the application options and is passed straight to the
                // converter.
                bool user_override = _AppOption.BulkFunctionConvertUserSelect;
                DestinationDevice.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V65toV79.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref dest, user_override);

                // ユーザ情報
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Users need both the application options and the monochrome flag, while
                    // tracks below need only the monochrome flag.
                    DestinationDevice.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V65toV79.UserAuth.CUser.CreateCollection(
                        _DeviceData.Authentication.UserCollection,
                        _AppOption,
                        IsMonochrome);
                }

                // 部門情報
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    DestinationDevice.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V65toV79.UserAuth.CTrack.CreateCollection(
                        _DeviceData.Authentication.TrackCollection,
                        IsMonochrome);
                }
            }

            // Authentication is left as the new CDeviceData constructed it when the source has
            // none, whereas Address is always a new instance.
            return DestinationDevice;
        }

    }
}
