// Written from the V722toV30 copy of this class in DataConvertV722 (017), read as V7.16.
using System;

using V2Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device;
using V3Device = DRADEVIO.bt.psa.v3.DataObjectV30;
using V4Device = DRADEVIO.bt.psa.v4.DataObjectV716;

using V2AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

using V3Conv = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV30 {
    /// <summary>
    /// V2デバイス変換クラス
    /// </summary>
    public class CConvertDevice {

        /// <summary>
        /// Creates a new V30 device and copies firmware version, host address, MAC address, model
        /// name, system name and system object id one by one. _Device must not be null, or the
        /// first read throws.
        /// </summary>
        public static V3Device.CDevice DeviceToV30(V4Device.CDevice _Device) {
            V3Device.CDevice objV3Device = new V3Device.CDevice();
            objV3Device.FWVersion = _Device.FWVersion;
            objV3Device.HostAddress = _Device.HostAddress;
            objV3Device.MacAddress = _Device.MacAddress;
            objV3Device.ModelName = _Device.ModelName;
            objV3Device.SysName = _Device.SysName;
            objV3Device.SysObjectId = _Device.SysObjectId;
            return objV3Device;
        }

        /// <summary>
        /// Ver4 --
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <param name="_AppOption"></param>
        /// <returns></returns>
        public static V3Device.Device.CDeviceData DataDataToV30(V4Device.Device.CDeviceData _DeviceData, V2AppOption.CAppOption _AppOption) {
            // The result is created before the try block so that the catch path still has an
            // object to return.
            V2Device.CDeviceData objV30DeviceData = new V2Device.CDeviceData();

            try {

                //アドレス帳
                objV30DeviceData.Address = new V2Device.CAddress();
                // Address is created on the result whether or not the source has one. Each of the
                // three collections is converted only when it is present, and otherwise keeps what
                // the new CAddress holds.
                if (_DeviceData.Address != null) {
                    if (_DeviceData.Address.AbbrCollection != null) {
                        objV30DeviceData.Address.AbbrCollection =
                                V3Conv.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                    }
                    if (_DeviceData.Address.GroupAbbrCollection != null) {
                        objV30DeviceData.Address.GroupAbbrCollection =
                                V3Conv.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                    }
                    if (_DeviceData.Address.ProgramKeyCollection != null) {
                        objV30DeviceData.Address.ProgramKeyCollection =
                                V3Conv.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                    }
                }

                //ユーザー認証
                if (_DeviceData.Authentication != null) {
                    // Authentication is created only when the source has one, so a source without
                    // it leaves the result's Authentication as the new CDeviceData set it.
                    objV30DeviceData.Authentication = new V2Device.CAuthentication();

                    //まずV3からV2をConvert
                    V2Device.UserAuth.CAuthSetting objUserSetting1 = null;
                    // This option reaches CAuthSetting.ConvertItem as IsNeedTrack: true turns a
                    // "UserSelect" track type into "OnWithUserAuthentication", and false turns it
                    // into "None". _AppOption must not be null once Authentication is present.
                    bool bolTypeChange = _AppOption.BulkFunctionConvertUserSelect;
                    // objUserSetting1 is null, so ConvertItem builds a new setting and points
                    // objUserSetting1 at the same object it returns.
                    objV30DeviceData.Authentication.AuthSetting = 
                    	V3Conv.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref objUserSetting1, bolTypeChange);

                    if (_DeviceData.Authentication.UserCollection != null) {
                        objV30DeviceData.Authentication.UserCollection =
                                        V3Conv.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                    }
                    if (_DeviceData.Authentication.TrackCollection != null) {
                        objV30DeviceData.Authentication.TrackCollection =
                                        V3Conv.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                    }
                }

                return objV30DeviceData;
            } catch (Exception) {
            }
            // An exception from any step above is caught and discarded, and the object filled up
            // to that point is returned.
            return objV30DeviceData;
        }
    }
}
