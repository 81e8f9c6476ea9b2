/*
 * Builds V7.19 device objects from older ones. DevicetoV719 copies six identifying values into a
 * new CDevice. DataDatatoV719 assembles a new CDeviceData by passing each non-null address and
 * authentication sub-collection to its own converter and attaching the results. Parts that are
 * null in the input are not converted, so the output keeps whatever the new object starts with for
 * them. The one exception is the address container, which is always created.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V64toV719;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V64toV719
{
    /// <summary>
    /// class：CConvertDevice
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// DataObjectV719.CDevice --> DataObjectV719.CDevice
        /// </summary>
        /// <param name="_Device">DeviceClass</param>
        /// <returns>DeviceV7.19</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.CDevice DevicetoV719(
            DRADEVIO.bt.psa.v4.DataObjectV719.CDevice _Device)
        {

            // Only these six values are carried over; every other member of the returned object
            // keeps the value its constructor gives. A null _Device throws NullReferenceException
            // on the first read.
            DRADEVIO.bt.psa.v4.DataObjectV719.CDevice CDevice = new DRADEVIO.bt.psa.v4.DataObjectV719.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
            return CDevice;
        }

        /// <summary>
        /// DataObjectV64.Device.CDeviceData --> DataObjectV7.19.Device.DeviceData
        /// </summary>
        /// <param name="_DeviceData">変換するデバイスデータ</param>
        /// <param name="_AppOption">App設定データ</param>
        /// <param name="IsMonochrome">モノクロ指定</param>
        /// <returns>V719 DeviceData</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData DataDatatoV719(
            DRADEVIO.bt.psa.v4.DataObjectV64.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome)
        {


            DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData retDeviceData = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData();

            // The address container is created before the null check, so the result always has an
            // Address, which is empty when the input has none.
            retDeviceData.Address = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                // Each of the three address lists is converted on its own; a null list is skipped
                // and the matching target property is left as the new CAddress has it.
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    retDeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V64toV719.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    retDeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V64toV719.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    retDeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V64toV719.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // _AppOption is read only inside this branch, so a null _AppOption throws only when
            // the input has authentication data; a null _DeviceData already throws at the address
            // check above.
            if (_DeviceData.Authentication != null)
            {
                // Passed by ref starting at null; only the value returned by ConvertItem is
                // stored, in AuthSetting, and this local is not read afterwards.
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CAuthSetting ao_Setting = null;

                retDeviceData.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.CAuthentication();

                bool bo_BulkFuctionConvert = _AppOption.BulkFunctionConvertUserSelect;

                retDeviceData.Authentication.AuthSetting =
                    DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V64toV719.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref ao_Setting, bo_BulkFuctionConvert);

                // IsMonochrome goes to both the user and track converters, while the whole option
                // object goes only to the user converter.
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    retDeviceData.Authentication.UserCollection =
                        DataConvertV719.UnityToUnity.V64toV719.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    retDeviceData.Authentication.TrackCollection =
                        DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V64toV719.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            return retDeviceData;
        }

    }
}
