/*
 * Builds the V71 device objects from their V79 counterparts. DevicetoV71 copies six identity
 * fields into a new CDevice. DataDatatoV71 builds the device-dependent data in two independent
 * sections, address and authentication. Each source collection is converted only when it is
 * non-null. The application option and the monochrome flag are not read here beyond one setting;
 * they are passed on to the user and track converters.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

using DRADEVIO.bt.psa.v4.DataObjectV71;
using OldDevice = DRADEVIO.bt.psa.v4.DataObjectV71.Device;
using OldAddress = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address;
using OldUserAuth = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth;

using ConvertAddress = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV71.Address;
using ConvertUserAuth = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV71.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV71
{
    public class CConvertDevice
    {
        // 装置情報、通信端末情報、機能固有情報を生成
        public static CDevice DevicetoV71(
            DRADEVIO.bt.psa.v4.DataObjectV79.CDevice _Device)
        {
            // A fresh object is returned on each call, so the caller owns it and the source is
            // only read.
            CDevice DestDevice = new CDevice();

            DestDevice.FWVersion = _Device.FWVersion;
            DestDevice.HostAddress = _Device.HostAddress;
            DestDevice.MacAddress = _Device.MacAddress;
            DestDevice.ModelName = _Device.ModelName;
            DestDevice.SysName = _Device.SysName;
            DestDevice.SysObjectId = _Device.SysObjectId;

            return DestDevice;
        }

        // 装置依存情報を生成
        public static OldDevice.CDeviceData DataDatatoV71(
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData _DeviceData,
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption,
            bool IsMonochrome)
        {
            // Nothing is copied wholesale; each section below is filled only from the parts of the
            // source that exist.
            OldDevice.CDeviceData DestDeviceData = new OldDevice.CDeviceData();


            // 短縮先情報
            DestDeviceData.Address = new OldDevice.CAddress();
            // The address container is created before this check, so the result always has an
            // Address. When the source has none, that container keeps whatever its constructor
            // sets up.
            if (_DeviceData.Address != null)
            {
                // 短縮先情報の変換
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    // Each of the three collections is checked separately. A null abbreviation
                    // list does not stop the group or program-key lists from being converted.
                    DestDeviceData.Address.AbbrCollection = ConvertAddress.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                // グループ短縮先情報の変換
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    DestDeviceData.Address.GroupAbbrCollection = ConvertAddress.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                // プログラムキー情報の変換
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    DestDeviceData.Address.ProgramKeyCollection = ConvertAddress.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            //認証情報
            if (_DeviceData.Authentication != null)
            {
                // This starts as null and is passed by ref to the converter. Only the converter's
                // return value is stored, and this variable is not read again in this method.
                OldUserAuth.CAuthSetting oldAuthSetting = null;

                // The Authentication object is created only inside this branch. When the source
                // has no authentication, the destination's Authentication stays as the CDeviceData
                // constructor left it.
                DestDeviceData.Authentication = new OldDevice.CAuthentication();
                // 認証アクセス権
                bool selectfunction = _AppOption.BulkFunctionConvertUserSelect;
                // _AppOption is dereferenced only in this branch. A null option is therefore
                // tolerated when the source has no authentication, but not otherwise.
                DestDeviceData.Authentication.AuthSetting = ConvertUserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref oldAuthSetting, selectfunction);

                // ユーザ認証
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    DestDeviceData.Authentication.UserCollection =
                        ConvertUserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection,
                        _AppOption);
                }

                // トラック課金
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // IsMonochrome reaches only the track conversion; no other section uses it.
                    DestDeviceData.Authentication.TrackCollection =
                        ConvertUserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection,
                        _AppOption, IsMonochrome);
                }
            }
            // Returned even when both sections were skipped, so an empty source still yields a
            // usable object.
            return DestDeviceData;
        }
    }
}
