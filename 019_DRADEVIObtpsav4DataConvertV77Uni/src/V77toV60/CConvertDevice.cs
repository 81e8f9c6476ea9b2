/*
 * Converts V77 device data back to V60. DeviceToV60 copies the six identification fields of a
 * device. DataDataToV60 builds a V60 CDeviceData by passing each address collection and each
 * authentication part to the converters imported from the V77toV60 Address and UserAuth
 * namespaces, and it skips any part that is null in the source. The application options steer the
 * auth-setting, user and track conversions, and the monochrome flag goes only to the track
 * conversion.
 */
using System;
using System.Text;

using V77 = DRADEVIO.bt.psa.v4.DataObjectV77;
using V60 = DRADEVIO.bt.psa.v4.DataObjectV60;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV60
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV60.Address;
    using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV60.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV60;
    using DRADEVIO.bt.psa.v4.DataObjectV60.Device;

    public class CConvertDevice
    {
        /// <summary>
        /// CDevice
        /// </summary>
        /// <param name="_Device">入力データ</param>
        /// <returns>CDevice</returns>
        public static V60.CDevice DeviceToV60(V77.CDevice _Device)
        {
            return new V60.CDevice()
            {
                FWVersion = _Device.FWVersion
                ,
                HostAddress = _Device.HostAddress
                ,
                MacAddress = _Device.MacAddress
                ,
                ModelName = _Device.ModelName
                ,
                SysName = _Device.SysName
                ,
                SysObjectId = _Device.SysObjectId
            };
        }

        /// <summary>
        /// CDeviceData
        /// </summary>
        /// <param name="_DeviceData">入力</param>
        /// <param name="_AppOption">アプリオプションのインスタンス</param>
        /// <param name="IsMonochrome">モノクロ機の場合、true</param>
        /// <returns>V60.</returns>
        public static CDeviceData DataDataToV60(V77.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            var tmpData = new CDeviceData();

            //Address{
            tmpData.Address = new CAddress();
            // tmpData.Address is always created, so a source without an address section yields an
            // empty V60 address rather than null; each collection stays unset when its source
            // collection is null.
            if (_DeviceData.Address != null)
            {
                //AbbrCollection
                if (_DeviceData.Address.AbbrCollection != null)
                    tmpData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);

                //GroupAbbrCollection
                if (_DeviceData.Address.GroupAbbrCollection != null)
                    tmpData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);

                if (_DeviceData.Address.ProgramKeyCollection != null)
                    tmpData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
            }

            //Authentication{
            if (_DeviceData.Authentication != null)
            {
                // Passed as null so ConvertItem creates a new V60 auth setting. This branch runs
                // only when the source has an authentication section; otherwise
                // tmpData.Authentication stays unset and _AppOption is never read.
                V60.Device.UserAuth.CAuthSetting dest = null;

                tmpData.Authentication = new CAuthentication();
                var isUser = _AppOption.BulkFunctionConvertUserSelect;
                tmpData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref dest, isUser);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    tmpData.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // IsMonochrome is used only here, by the track conversion; the user conversion
                    // gets the application options alone.
                    tmpData.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }
            }
            return tmpData;
        }
    }
}
