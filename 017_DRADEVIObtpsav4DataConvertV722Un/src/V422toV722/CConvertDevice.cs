/*
 * Converts device records from the older object model into the V722 object model. DevicetoV722
 * copies six identity fields of a device one to one. DataDatatoV722 builds a new device-data tree
 * and hands each address table and each authentication part to its own converter class. Each
 * option goes to one converter only: oAppOption to the user table converter and IsMonochrome to
 * the track table converter. Both methods are static and keep no state, so they can be called in
 * any order.
 */
using CONV = DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V422toV722;
using V722 = DRADEVIO.bt.psa.v4.DataObjectV722;
using DRADEVIO.bt.psa.v4.DataObjectV422;
using DRADEVIO.bt.psa.v4.DataObjectV422.Device;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
/// <summary>
/// DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.v422tov722
/// </summary>
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V422toV722
{
    /// <summary>
    /// DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V422toV722.CConvertDevice
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// デバイス情報をV722型へ変換する。
        /// </summary>
        /// <param name="_Device">v4.1.4.22のデバイス情報</param>
        /// <returns>v7.22型のデバイス情報</returns>
        public static V722.CDevice DevicetoV722(CDevice _Device)
        {
            // Each field is copied as is; a null _Device throws NullReferenceException here.
            V722.CDevice deviceData = new V722.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId,
            };

            return deviceData;
        }

        /// <summary>
        /// デバイスデータをV722型へ変換する。
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <param name="oAppOption"></param>
        /// <param name="IsMonochrome"></param>
        /// <returns>v7.22型のデバイス情報</returns>
        public static V722.Device.CDeviceData DataDatatoV722(CDeviceData _DeviceData, CAppOption oAppOption, bool IsMonochrome)
        {
            V722.Device.CDeviceData AfterDeviceData = new V722.Device.CDeviceData();

            //Address
            AfterDeviceData.Address = new V722.Device.CAddress();
            // The Address container is created even when the source has none, so callers always
            // get a non-null Address. Its tables are filled only from source tables that are
            // present; the others are left as the new CAddress sets them.
            if (_DeviceData.Address != null)
            {
                // 宛先表
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    AfterDeviceData.Address.AbbrCollection = CONV.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                // グループ表
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    AfterDeviceData.Address.GroupAbbrCollection = CONV.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                // プログラムキー
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    AfterDeviceData.Address.ProgramKeyCollection = CONV.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            //Authentication
            if (_DeviceData.Authentication != null)
            {
                V722.Device.UserAuth.CAuthSetting oAuthSettingWork = null;

                // Unlike Address, Authentication is created only when the source has one;
                // otherwise it stays as the new CDeviceData sets it.
                AfterDeviceData.Authentication = new V722.Device.CAuthentication();

                // AuthSetting
                AfterDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref oAuthSettingWork);

                // 利用者認証表
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    AfterDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption);
                }

                // 部課表
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    AfterDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }

            return AfterDeviceData;
        }
    }
}
