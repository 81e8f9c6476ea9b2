/*
 * Builds V719 device objects from V511s ones. DevicetoV719 copies the device's identity fields,
 * and DataDatatoV719 assembles the address book and authentication parts by handing each non-null
 * source collection to its converter in the V511stoV719 namespace. The application option and the
 * monochrome flag are only passed through, to the user converter and the track converter
 * respectively.
 */
using System;
using System.Text;

using DRADEVIO.bt.psa.v4.DataObjectV719;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using V511s = DRADEVIO.bt.psa.v4.DataObjectV511s;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V511stoV719
{
    public class CConvertDevice
    {
        public static CDevice DevicetoV719(
                DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice _Device
            )
        {
            // Each of the six properties is copied as it is, with no null check or reformatting.
            CDevice oDevice = new CDevice
            {
            FWVersion = _Device.FWVersion,
            HostAddress = _Device.HostAddress,
            MacAddress = _Device.MacAddress,
            ModelName = _Device.ModelName,
            SysName = _Device.SysName,
            SysObjectId = _Device.SysObjectId,
            };

            return oDevice;
        }

        public static CDeviceData DataDatatoV719(V511s.Device.CDeviceData _DeviceData, CAppOption oAppOption, bool IsMonochrome)
        {
            CDeviceData oDeviceData = new CDeviceData();

            //Address use CDataObject
            oDeviceData.Address = new V719.Device.CAddress();
            // The Address container is created before this check, so the result always has one
            // even when the source has none. Any of its three collections whose source is null is
            // left as the new CAddress sets it.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    oDeviceData.Address.AbbrCollection = V511stoV719.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    oDeviceData.Address.GroupAbbrCollection = V511stoV719.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    oDeviceData.Address.ProgramKeyCollection = V511stoV719.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // Authentication is created only when the source has one; otherwise the result's
            // Authentication stays as the new CDeviceData leaves it.
            if (_DeviceData.Authentication != null)
            {
                // authSetting starts null and is passed by ref, so the converter gets no existing
                // target object to fill.
                V719.Device.UserAuth.CAuthSetting authSetting = null;

                // Authentication use Data-Process layer class.
                oDeviceData.Authentication = new V719.Device.CAuthentication();
                oDeviceData.Authentication.AuthSetting = V511stoV719.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref authSetting);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    oDeviceData.Authentication.UserCollection = V511stoV719.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    oDeviceData.Authentication.TrackCollection = V511stoV719.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }

            return oDeviceData;

        }
    }

}
