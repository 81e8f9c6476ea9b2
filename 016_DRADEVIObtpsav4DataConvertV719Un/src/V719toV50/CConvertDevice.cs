/*
 * Builds V50 device objects from V719 ones. DeviceToV50 copies the six identity fields of a device
 * into a new object. DataDataToV50 always returns device data with a non-null Address. It fills
 * each address list only when the V719 side has that list, and adds Authentication only when the
 * source has one. The address-book, user and track conversions are handed to the Address and
 * UserAuth helpers, which receive the app option and, for tracks, the monochrome flag.
 */
using System;
using System.Text;

using DRADEVIO.bt.psa.v4.DataObjectV50;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

using V719Device = DRADEVIO.bt.psa.v4.DataObjectV719.CDevice;
using V719DeviceData = DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV50
{
    public class CConvertDevice
    {

        /// <summary>
        /// V719のCDeviceからV50のCDeviceを作成して戻します
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static CDevice DeviceToV50(V719Device _Device)
        {
            // Only these six fields are carried over; every other property of the new device keeps
            // whatever the CDevice constructor gives it.
            CDevice v30 = new CDevice();
            v30.FWVersion = _Device.FWVersion;
            v30.HostAddress = _Device.HostAddress;
            v30.MacAddress = _Device.MacAddress;
            v30.ModelName = _Device.ModelName;
            v30.SysName = _Device.SysName;
            v30.SysObjectId = _Device.SysObjectId;

            return v30;
        }

        /// <summary>
        /// V719のCDeviceDataからV50のCDeviceDataを作成して戻します
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <param name="_AppOption"></param>
        /// <param name="IsMonochrome"></param>
        /// <returns></returns>
        public static CDeviceData DataDataToV50(V719DeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            CDeviceData v30 = new CDeviceData();
            // Created before the null check, so callers always get an Address, even an empty one,
            // when the V719 data has none.
            v30.Address = new CAddress();

            // 複数機変換ルール統合確認 住所録(送信アドレス帳、グループアドレス帳、プログラムキー)
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    v30.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    v30.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    v30.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            if (_DeviceData.Authentication != null)
            {
                CAuthSetting auth = null;

                v30.Authentication = new CAuthentication();

                // The app option is dereferenced only inside this branch, so a null _AppOption
                // fails only when the source carries authentication data.
                bool bolIsRegularUse = _AppOption.BulkFunctionConvertUserSelect;

                // The bulk-conversion user choice is passed on as the regular-use flag, and the
                // value returned by ConvertItem is what gets stored.
                v30.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref auth, bolIsRegularUse);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    v30.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {

                    v30.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }
            }

            return v30;
        }

    }
}
