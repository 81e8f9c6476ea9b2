/*
 * Builds V515s device objects from V719 ones. DevicetoV515s copies six identity fields into a new
 * device. DataDatatoV515s builds the address-book and authentication parts by passing each V719
 * collection to the matching converter in the V719toV515s namespace. Null source sections are
 * skipped rather than converted. The application option supplies the user-split flag for the auth
 * setting, and it is also passed to the user collection converter.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV515s
{
    public class CConvertDevice
    {
        /// <summary>
        /// Only the firmware version, host address, MAC address, model name, system name and system
        /// object id are copied; the new device keeps its constructor values for everything else.
        /// </summary>
        static public DRADEVIO.bt.psa.v4.DataObjectV515s.CDevice DevicetoV515s(DRADEVIO.bt.psa.v4.DataObjectV719.CDevice _Device)
        {
            // 新規作成
            DRADEVIO.bt.psa.v4.DataObjectV515s.CDevice _Device511s;
            _Device511s = new DRADEVIO.bt.psa.v4.DataObjectV515s.CDevice();

            _Device511s.FWVersion = _Device.FWVersion;
            _Device511s.HostAddress = _Device.HostAddress;
            _Device511s.MacAddress = _Device.MacAddress;
            _Device511s.ModelName = _Device.ModelName;
            _Device511s.SysName = _Device.SysName;
            _Device511s.SysObjectId = _Device.SysObjectId;
            return _Device511s;
        }

        static public DRADEVIO.bt.psa.v4.DataObjectV515s.Device.CDeviceData DataDatatoV515s(DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption)
        {
            // 新規作成
            DRADEVIO.bt.psa.v4.DataObjectV515s.Device.CDeviceData _DeviceData51s;
            _DeviceData51s = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.CDeviceData();

            // アドレス帳情報
            _DeviceData51s.Address = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.CAddress();
            // The Address container is always created, even when the source has no Address. Each
            // of its three collections is converted only when the source collection is non-null:
            // address entries go through CreateCollection, and groups and program keys go through
            // Convert.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _DeviceData51s.Address.AbbrCollection = DataConvertV719.UnityToUnity.V719toV515s.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _DeviceData51s.Address.GroupAbbrCollection = DataConvertV719.UnityToUnity.V719toV515s.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _DeviceData51s.Address.ProgramKeyCollection = DataConvertV719.UnityToUnity.V719toV515s.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }

            }

            //認証
            if (_DeviceData.Authentication != null)
            {
                // Passed by ref as null to ConvertItem; the value stored in AuthSetting is the
                // method's return value, not this variable.
                DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CAuthSetting _AuthSetting = null;

                // 認証情報
                _DeviceData51s.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV515s.Device.CAuthentication();

                // Userを統合認証と個別認証に分ける
                bool blnDispatch = _AppOption.BulkFunctionConvertUserSelect;

                _DeviceData51s.Authentication.AuthSetting = DataConvertV719.UnityToUnity.V719toV515s.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _AuthSetting, blnDispatch);

                // The user and track collections are converted only when present, but the auth
                // setting above is converted whenever Authentication exists.
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    _DeviceData51s.Authentication.UserCollection = DataConvertV719.UnityToUnity.V719toV515s.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _DeviceData51s.Authentication.TrackCollection = DataConvertV719.UnityToUnity.V719toV515s.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                }
            }

            // When the source has no Authentication, no Authentication is assigned on the result.
            return _DeviceData51s;
        }
    }
}
