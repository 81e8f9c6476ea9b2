/*
 * Converts V421 device objects into V727 ones: DevicetoV727 copies the identifying fields of a
 * device, and DataDatatoV727 rebuilds the address book and authentication sections by handing each
 * source collection to its own converter in the V421toV727 namespace. A source section or
 * collection that is null is skipped, and the result keeps whatever the V727 constructors give for
 * it.
 */
using System;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V421toV727
{
    public class CConvertDevice
    {
        /// <summary>
        /// Builds a new V727 device and copies six fields one by one: firmware version, host
        /// address, MAC address, model name, system name and system object id; no other member is
        /// set.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.CDevice DevicetoV727(DRADEVIO.bt.psa.v4.DataObjectV421.CDevice _Device)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.CDevice destDevice = new DRADEVIO.bt.psa.v4.DataObjectV727.CDevice();

            destDevice.FWVersion = _Device.FWVersion;
            destDevice.HostAddress = _Device.HostAddress;
            destDevice.MacAddress = _Device.MacAddress;
            destDevice.ModelName = _Device.ModelName;
            destDevice.SysName = _Device.SysName;
            destDevice.SysObjectId = _Device.SysObjectId;

            return destDevice;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.CDeviceData DataDatatoV727(DRADEVIO.bt.psa.v4.DataObjectV421.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.CDeviceData destDeviceData = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.CDeviceData();

            //アドレス帳
            destDeviceData.Address = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.CAddress();
            // Address is created even when the source has no address book, so the result always
            // carries a CAddress; each of its three collections is replaced only when the matching
            // source collection is non-null.
            if (_DeviceData.Address != null)
            {
                //低
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    destDeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V421toV727.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                //グループアドレス
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    destDeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V421toV727.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                //プログラム重
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    destDeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V421toV727.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            //劼藏I理
            if (_DeviceData.Authentication != null)
            {
                // Authentication exists in the result only when the source had one. AuthSetting
                // goes through ConvertItem with a null ref target, and the object it returns is
                // the one stored.
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CAuthSetting DestAuthSetting = null;

                destDeviceData.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.CAuthentication();
                destDeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V421toV727.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref DestAuthSetting);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // The app option is passed only to the user conversion, and IsMonochrome only
                    // to the track conversion.
                    destDeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V421toV727.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    destDeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V421toV727.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }


            return destDeviceData;
        }
    }
}
