/*
 * Converts V79 device data objects into new V5.1.1s objects. Devicetov511s copies six identity
 * fields into a fresh CDevice. DataDatatov511s builds a new CDeviceData and always gives it an
 * Address object. It fills each address collection only when the matching source collection
 * exists. It creates Authentication only when the source has one, and inside that branch it hands
 * the application option to the auth-setting and user converters.
 */
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV511s.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV511s.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV511s;
using DRADEVIO.bt.psa.v4.DataObjectV511s.Device;
using DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV511s
{
    /// <summary>
    /// 本機データのコンバートクラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// デバイス情報のコンバート
        /// </summary>
        /// <param name="_Device">V79 DataObjectのCDevice</param>
        /// <returns>V5.1.1s DataObjectのCDevice</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice Devicetov511s(DRADEVIO.bt.psa.v4.DataObjectV79.CDevice _Device)
        {
            {
                // A new object is built on each call and the source is only read, so a null
                // _Device throws on the first property access.
                var withBlock = new DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice();
                withBlock.FWVersion = _Device.FWVersion;
                withBlock.HostAddress = _Device.HostAddress;
                withBlock.MacAddress = _Device.MacAddress;
                withBlock.ModelName = _Device.ModelName;
                withBlock.SysName = _Device.SysName;
                withBlock.SysObjectId = _Device.SysObjectId;
                return withBlock;
            }
        }

        /// <summary>
        /// 本機情報のコンバート
        /// </summary>
        /// <param name="_DeviceData">V79 DataObjectのCDeviceData</param>
        /// <param name="_AppOption">アプリケーション情報（チェックが外れていた場合、auth_settingのUserSelectDefaultに0を代入）</param>
        /// <returns>V5.1.1s DataObjectのCDeviceData</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CDeviceData DataDatatov511s(DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption)
		{
            var destDeviceData = new DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CDeviceData();

            // Address is created even when the source has none, so callers always get a non-null
            // Address. Any collection whose source is null keeps whatever the new CAddress holds.
            destDeviceData.Address = new DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    destDeviceData.Address.AbbrCollection = V79toV511s.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    destDeviceData.Address.GroupAbbrCollection = V79toV511s.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    destDeviceData.Address.ProgramKeyCollection = V79toV511s.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // Without source authentication, destDeviceData.Authentication keeps the value the new
            // CDeviceData gives it, and _AppOption is never read.
            if (_DeviceData.Authentication != null)
            {
                // This starts as null and is passed by ref, so ConvertItem may assign it. Only the
                // method's return value is stored on the result.
                DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CAuthSetting destAuthSetting = null;
                destDeviceData.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CAuthentication();
                //認証方式　UserSelectDefault　暫定対処　ここから
                var bRet = _AppOption.BulkFunctionConvertUserSelect;
                destDeviceData.Authentication.AuthSetting = V79toV511s.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref destAuthSetting, bRet);
                //認証方式　UserSelectDefault　暫定対処　ここまで

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // The whole option object goes to the user converter, while the auth-setting
                    // converter receives only the single flag read above.
                    destDeviceData.Authentication.UserCollection = V79toV511s.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    destDeviceData.Authentication.TrackCollection = V79toV511s.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                }
            }

            return destDeviceData;
        }
    }
}
