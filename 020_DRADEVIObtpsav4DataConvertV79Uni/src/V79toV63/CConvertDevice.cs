/*
 * Builds V63 device objects from their V79 counterparts. DevicetoV63 copies the device identity
 * values. DataDatatoV63 builds the address book and authentication sections by passing each V79
 * collection to the matching converter in the Address and UserAuth namespaces. Each collection is
 * converted only when its source is non-null. The result is a new object, and the V79 input is
 * only read.
 */
using System;
using System.Text;
using AppData = DRADEVIO.bt.psa.v4.DataObjectV63;
using AppConstant = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine;
using AppAddress = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV63.Address;
using AppUserAuth = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV63.UserAuth;
using UnityConstant = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Constant;
using AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV63
{
    public class CConvertDevice
    {
        /// <summary>
        /// デバイス情報をコンバートする
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static AppData.CDevice DevicetoV63(DataObjectV79.CDevice _Device)
        {
            // A new V63 object gets six identity values and nothing else from the V79 device. A
            // null _Device throws on the first read.
            AppData.CDevice device = new AppData.CDevice();
            device.FWVersion = _Device.FWVersion;
            device.HostAddress = _Device.HostAddress;
            device.MacAddress = _Device.MacAddress;
            device.ModelName = _Device.ModelName;
            device.SysName = _Device.SysName;
            device.SysObjectId = _Device.SysObjectId;

            return device;
        }

        /// <summary>
        /// データ(アドレス帳/証明書など)をコンバートする
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <param name="_AppOption"></param>
        /// <param name="IsMonochrome"></param>
        /// <returns></returns>
        public static AppData.Device.CDeviceData DataDatatoV63(DataObjectV79.Device.CDeviceData _DeviceData, AppOption.CAppOption _AppOption, bool IsMonochrome)
        {

            AppData.Device.CDeviceData deviceData = new AppData.Device.CDeviceData();

            //アドレス帳をコンバートする
            deviceData.Address = new AppData.Device.CAddress();
            // The V63 Address object is created before this check, so the result always has an
            // address book even when the source has none. Each collection inside keeps whatever
            // the new CAddress holds unless its V79 collection is non-null.
            if (_DeviceData.Address != null)
            {
                // アドレス帳のコンバート
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    deviceData.Address.AbbrCollection = AppAddress.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                // グループアドレス帳のコンバート
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    deviceData.Address.GroupAbbrCollection = AppAddress.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                // プログラムキーのコンバート
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    deviceData.Address.ProgramKeyCollection = AppAddress.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            //認証をコンバートする
            if ( _DeviceData.Authentication != null )
            {
                // Authentication is created only in this branch, so the result has none when the
                // V79 data has none. _AppOption is first read here, so a null option only fails
                // when authentication data exists.
                AppData.Device.UserAuth.CAuthSetting deviceAuthSetting = null;
                // The bulk-function flag taken from the options steers the AuthSetting conversion.
                // deviceAuthSetting starts as null and is handed over by ref.
                deviceData.Authentication = new AppData.Device.CAuthentication();

                //「一括機能設定判定」フラグ
                bool bolConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect;

                //認証設定をコンバートする
                deviceData.Authentication.AuthSetting = AppUserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref deviceAuthSetting, bolConvertUserSelect);

                // ユーザー一覧のコンバート
                if ( _DeviceData.Authentication.UserCollection != null )
                {
                    deviceData.Authentication.UserCollection = AppUserAuth.CUser.CreateCollection(
                                                                                   _DeviceData.Authentication.UserCollection,
                                                                                   _AppOption);
                }

                // 部門一覧のコンバート
                if ( _DeviceData.Authentication.TrackCollection != null )
                {
                    // Only the department list conversion takes IsMonochrome. The user list
                    // conversion gets the options alone.
                    deviceData.Authentication.TrackCollection = AppUserAuth.CTrack.CreateCollection(
                                                                                   _DeviceData.Authentication.TrackCollection,
                                                                                   _AppOption,
                                                                                   IsMonochrome);
                }
            }

            return deviceData;
        }
    }
}
