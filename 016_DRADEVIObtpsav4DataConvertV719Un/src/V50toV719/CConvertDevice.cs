/*
 * Converts device records from the V50 data model into the V719 model. DevicetoV719 builds a new
 * V719 device and copies its six identification fields. DataDatatoV719 builds a new device-data
 * object and always gives it a fresh Address container. It fills each address collection only when
 * the matching V50 collection exists, handing the work to the Address converters in the V50toV719
 * namespace. It creates Authentication only when the source has one, then converts the auth
 * setting, users and tracks, passing the app option and monochrome flag to the user and track
 * converters.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V50toV719
{
    /// <summary>
    /// CDeviceのコンバートしたもの
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// DataObjectV50.CDeviceのコンバート
        /// </summary>
        /// <param name="_Device">変換前</param>
        /// <returns>変換後</returns>
        public static DataObjectV719.CDevice DevicetoV719(DataObjectV50.CDevice _Device)
        {
            return new DataObjectV719.CDevice
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId,
            };
        }

        /// <summary>
        /// 変換結果返し用メソッド
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <returns></returns>
        public static DataObjectV719.Device.CDeviceData DataDatatoV719(
            DataObjectV50.Device.CDeviceData _DeviceData,
            CAppOption oAppOption,
            bool IsMonochrome
        )
        {
            var ret = new DataObjectV719.Device.CDeviceData();

            //v50→v719

            ret.Address = new DataObjectV719.Device.CAddress();
            // Address was assigned above whatever the source holds, so callers get a non-null
            // Address even when the V50 data has none. Its collections then keep whatever the V719
            // constructor gave them.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    // Each collection is converted separately and only when present, so a missing
                    // source collection never reaches a converter.
                    ret.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V50toV719.Address.CAbbr.CreateCollection(
                        _DeviceData.Address.AbbrCollection
                        );
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    ret.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V50toV719.Address.CGroupAbbr.Convert(
                        _DeviceData.Address.GroupAbbrCollection
                        );
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    ret.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V50toV719.Address.CProgramKey.Convert(
                        _DeviceData.Address.ProgramKeyCollection
                        );
                }
            }

            if (_DeviceData.Authentication != null)
            {
                // temp is passed by ref as the destination for ConvertItem, but only the returned
                // value is stored in ret.
                DataObjectV719.Device.UserAuth.CAuthSetting        temp   = null;
                ret.Authentication = new DataObjectV719.Device.CAuthentication();

                // Unlike the collections below, AuthSetting is handed to the converter without a
                // null check, so the callee receives whatever the source holds.
                ret.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V50toV719.UserAuth.CAuthSetting.ConvertItem(
                    _DeviceData.Authentication.AuthSetting,
                    ref temp
                    );
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Users take both the app option and the monochrome flag, while tracks below
                    // take only the flag.
                    ret.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V50toV719.UserAuth.CUser.CreateCollection(
                        _DeviceData.Authentication.UserCollection,
                        oAppOption,
                        IsMonochrome
                        );
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    ret.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V50toV719.UserAuth.CTrack.CreateCollection(
                        _DeviceData.Authentication.TrackCollection,
                        IsMonochrome
                        );
                }
            }

            // Authentication is assigned only inside the branch above, so it is left as the
            // constructor set it when the source has none.
            return ret;
        }
    }
}
