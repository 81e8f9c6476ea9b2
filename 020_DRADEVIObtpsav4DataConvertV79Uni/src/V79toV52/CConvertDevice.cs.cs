/*
 * Builds new V52 device objects from V79 ones. DeviceToV52 copies the device identity fields
 * one-to-one. DataDataToV52 always creates an address block and creates an authentication block
 * only when the source has one. It passes each sub-collection that is present to a converter for
 * that kind of data. The application options go to the authentication and user converters, and the
 * monochrome flag goes only to the track converter.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV52
{
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV52.Address;
    using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV52.UserAuth;

    using V52AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using V52Device = DRADEVIO.bt.psa.v4.DataObjectV52;
    using V52UserAuth = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth;

    using V79Device = DRADEVIO.bt.psa.v4.DataObjectV79;

    /// <summary>
    /// 装置台帳情報クラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// 変換
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static V52Device.CDevice DeviceToV52(V79Device.CDevice _Device)
        {
            // _Device must not be null, because its members are read while the object initializer
            // runs.
            V52Device.CDevice dest = new V52Device.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };

            // The result is always a new V52 object.
            return dest;
        }

        /// <summary>
        /// 変換
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <param name="_AppOption"></param>
        /// <param name="IsMonochrome"></param>
        /// <returns></returns>
        public static V52Device.Device.CDeviceData DataDataToV52(V79Device.Device.CDeviceData _DeviceData, V52AppOption.CAppOption _AppOption, bool IsMonochrome)
        {
            // A new V52 data object is built on every call, so the input object is never handed
            // back.
            var retVal = new V52Device.Device.CDeviceData();

            // retVal.Address is always assigned, so callers get an address object even when the
            // source has none. Any sub-collection missing from the source keeps whatever the new
            // CAddress holds.
            var dest = new V52Device.Device.CAddress();
            retVal.Address = dest;
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    dest.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    dest.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    dest.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // Authentication is handled differently from Address: when the source has none,
            // retVal.Authentication is never assigned.
            if (_DeviceData.Authentication != null)
            {
                V52UserAuth.CAuthSetting auth = null;
                var retValAuthe = new V52Device.Device.CAuthentication();
                retVal.Authentication = retValAuthe;
                // _AppOption is read here without a null check, so it must be non-null whenever
                // the source carries authentication data.
                var v52Setting = _AppOption.BulkFunctionConvertUserSelect;
                // AuthSetting is converted without a null check inside this block. The user and
                // track collections below are converted only when present.
                retValAuthe.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref auth, v52Setting);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    retValAuthe.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // IsMonochrome is used only by the track conversion.
                    retValAuthe.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }
            }

            return retVal;
        }
    }
}
