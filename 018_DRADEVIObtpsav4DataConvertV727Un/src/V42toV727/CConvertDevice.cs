/*
 * Converts a V42 device record and its device data into V727 objects by building new V727
 * instances and copying or delegating each part. DevicetoV727 assigns the six device fields
 * directly. DataDatatoV727 hands each address and authentication collection to its own converter
 * and assembles the results. Neither method keeps state, so they can be called in any order.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V42toV727
{
    /// <summary>
    /// CDeviceのV42からV727への変換クラス
    /// </summary>
    public class CConvertDevice
    {

        /// <summary>
        /// CDeviceクラスのV42 -> V727の変換
        /// <param name="_Device">変換元CDevice</param>
        /// </summary>
        public static DataObjectV727.CDevice DevicetoV727(DataObjectV42.CDevice _Device)
        {
            // A new V727 object is always returned and the source is only read; a null _Device
            // throws on the first property access.
            DataObjectV727.CDevice oDeviceV727 = new DataObjectV727.CDevice();

            oDeviceV727.FWVersion = _Device.FWVersion;
            oDeviceV727.HostAddress = _Device.HostAddress;
            oDeviceV727.MacAddress = _Device.MacAddress;
            oDeviceV727.ModelName = _Device.ModelName;
            oDeviceV727.SysName = _Device.SysName;
            oDeviceV727.SysObjectId = _Device.SysObjectId;
            return oDeviceV727;
        }

        /// <summary>
        /// CDeviceDataクラスのV42 -> V727の変換
        /// <param name="_DeviceData">変換元DeviceData</param>
        /// <param name="oAppOption">AppOptionファンクション</param>
        /// <param name="IsMonochrome">モノクロ制限（true:添付なし、false:添付あり）</param>
        /// </summary>
        public static DataObjectV727.Device.CDeviceData DataDatatoV727(DataObjectV42.Device.CDeviceData _DeviceData, CAppOption oAppOption, bool IsMonochrome)
        {
            DataObjectV727.Device.CDeviceData oDeviceDataV727 = new DataObjectV727.Device.CDeviceData();

            // The V727 Address is created even when the source has none, so callers always get a
            // non-null Address. Only the collections that are present in the source are replaced.
            oDeviceDataV727.Address = new DataObjectV727.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    oDeviceDataV727.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    oDeviceDataV727.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    oDeviceDataV727.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            // Without source authentication data, Authentication is not created here and stays as
            // the new CDeviceData holds it.
            if (_DeviceData.Authentication != null)
            {
                DataObjectV727.Device.UserAuth.CAuthSetting oAuthSetting = null;
                oDeviceDataV727.Authentication = new DataObjectV727.Device.CAuthentication();
                // A null local is passed by reference, and the returned value is what gets stored;
                // AuthSetting itself is not null-checked before the call.
                oDeviceDataV727.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref oAuthSetting);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // oAppOption is used only for the user conversion, and IsMonochrome only for
                    // the track conversion.
                    oDeviceDataV727.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    oDeviceDataV727.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }

            return oDeviceDataV727;
        }
    }
}
