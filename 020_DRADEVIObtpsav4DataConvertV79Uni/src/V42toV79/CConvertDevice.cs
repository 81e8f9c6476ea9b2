/*
 * Copies device records from the V42 object model into the V79 model. DevicetoV79 copies six
 * identity fields onto a new object. DataDatatoV79 builds a new device-data object and fills its
 * address and authentication sections by handing each source sub-collection to a converter class
 * under the psa alias, which is the V42toV79 namespace. Any sub-collection that is null in the
 * source is skipped, so the target keeps what the new V79 object holds by default. oAppOption
 * reaches only the user conversion, and IsMonochrome reaches only the track conversion.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV42.Device;
using V42 = DRADEVIO.bt.psa.v4.DataObjectV42;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;
using InterfaceDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V42toV79
{
    using psa = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V42toV79;

    public class CConvertDevice
    {
        /// <summary>
        /// CDeviceオブジェクト型の変換処理
        /// </summary>
        /// <param name="_Device">V42元オブジェクト</param>
        /// <returns>V79先オブジェクト</returns>
        public static CDevice DevicetoV79(V42.CDevice _Device)
        {
            // Every field is assigned directly with no conversion, so the V42 and V79 property
            // types must match.
            CDevice cDevice = new CDevice();
            cDevice.FWVersion = _Device.FWVersion;
            cDevice.HostAddress = _Device.HostAddress;
            cDevice.MacAddress = _Device.MacAddress;
            cDevice.ModelName = _Device.ModelName;
            cDevice.SysName = _Device.SysName;
            cDevice.SysObjectId = _Device.SysObjectId;
            return cDevice;
        }

        /// <summary>
        /// CDeviceDataオブジェクト型の変換処理
        /// </summary>
        /// <param name="_DeviceData">V42元オブジェクト</param>
        /// <param name="oAppOption">変換devxml取得のためのoAppOption</param>
        /// <param name="IsMonochrome">オプション情報</param>
        /// <returns>V79先オブジェクト</returns>
        public static V79.Device.CDeviceData DataDatatoV79(V42.Device.CDeviceData _DeviceData,
            InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            V79.Device.CDeviceData cDeviceData = new V79.Device.CDeviceData();

            //Address
            cDeviceData.Address = new V79.Device.CAddress();
            // The address section was created above without any condition, so the result always
            // has one, possibly empty, even when the source has no Address.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    // Abbreviations go through CreateCollection, while group abbreviations and
                    // program keys go through Convert.
                    cDeviceData.Address.AbbrCollection
                      = psa.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    cDeviceData.Address.GroupAbbrCollection
                      = psa.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    cDeviceData.Address.ProgramKeyCollection
                      = psa.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            //Authentication
            if (_DeviceData.Authentication != null)
            {
                // Passed as null by reference; its value after the call is not read here.
                V79.Device.UserAuth.CAuthSetting destAuth = null;

                // Unlike Address, Authentication is created only when the source has one;
                // otherwise the target keeps the default of a new CDeviceData.
                cDeviceData.Authentication = new V79.Device.CAuthentication();
                // AuthSetting is converted without a null check, unlike the two collections below.
                cDeviceData.Authentication.AuthSetting =
                  psa.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref destAuth);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Only user conversion needs oAppOption.
                    cDeviceData.Authentication.UserCollection =
                      psa.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // Only track conversion takes the IsMonochrome option.
                    cDeviceData.Authentication.TrackCollection =
                      psa.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }

            // The returned object is new, and its collections are those built by the converters.
            return cDeviceData;
        }
    }
}
