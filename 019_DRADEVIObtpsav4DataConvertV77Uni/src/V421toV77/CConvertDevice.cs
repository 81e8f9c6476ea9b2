/*
 * Converts a V421 device object and its detail data into their V77 counterparts. DevicetoV77
 * copies six identity fields into a new V77 CDevice. DataDatatoV77 builds a new V77 CDeviceData
 * and fills its address and authentication parts. It hands each non-null source collection to its
 * converter in the Address or UserAuth namespace, passing the app option only to the user
 * conversion and the monochrome flag only to the track conversion. The two methods share no state
 * and can be called in either order.
 */
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V421toV77.Address;
using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V421toV77.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth;
using V77 = DRADEVIO.bt.psa.v4.DataObjectV77;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V421toV77
{

    public class CConvertDevice
    {
        /// <summary>
        /// CDeviceの変換処理
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static V77.CDevice DevicetoV77(DataObjectV421.CDevice _Device)
        {
            // Only these six fields are carried over into the new object; a null _Device throws
            // NullReferenceException at the first member access.
            V77.CDevice Device = new V77.CDevice()
            {
                FWVersion = _Device.FWVersion
                , HostAddress = _Device.HostAddress
                , MacAddress = _Device.MacAddress
                , ModelName = _Device.ModelName
                , SysName = _Device.SysName
                , SysObjectId = _Device.SysObjectId
            };

            return Device;
        }

        /// <summary>
        /// 詳細情報取得RWRESTによる変換
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <returns></returns>
        public static V77.Device.CDeviceData DataDatatoV77(DataObjectV421.Device.CDeviceData _DeviceData, CAppOption oAppOption, bool IsMonochrome)
        {
            V77.Device.CDeviceData DeviceData = new V77.Device.CDeviceData();

            #region Addressの設定
            // Address is always created, even when the source has none, so the result never has a
            // null Address; its collections are assigned only where the matching source collection
            // exists.
            DeviceData.Address = new V77.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                #region abbrの設定
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                #endregion

                #region グループabbrの設定
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                #endregion

                #region programkeyの設定
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
                #endregion
            }
            #endregion

            #region Authenticationの設定
            // Unlike Address, Authentication is left unset when the source has none.
            if (_DeviceData.Authentication != null)
            {
                // VAuthSetting is passed as null, and the value the converter returns, not this
                // local, is what ends up in AuthSetting.
                DataObjectV77.Device.UserAuth.CAuthSetting VAuthSetting = null;
                DeviceData.Authentication = new V77.Device.CAuthentication();
                // AuthSetting is handed over without a null check, unlike the user and track
                // collections below.
                DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref VAuthSetting);

                #region Userの設定
                if (_DeviceData.Authentication.UserCollection != null)
                    DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption);
                #endregion
                #region Trackの設定
                if (_DeviceData.Authentication.TrackCollection != null)
                    DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                #endregion
            }

            #endregion
            return DeviceData;
        }
    }
}
