/*
 * Converts V79 device data into the V50 shape. DeviceToV50 copies six identifying properties of a
 * device into a new V50.CDevice. DataDataToV50 builds a new V50.Device.CDeviceData from the
 * address book and authentication parts of the source. Each address book list, and the
 * authentication setting, users and tracks, is handed to the matching Address or UserAuth
 * converter, and a part is converted only when its source object is present. Nothing is kept
 * between calls, since both methods are static and build a fresh result each time.
 */
using System;
using System.Text;

using V50 = DRADEVIO.bt.psa.v4.DataObjectV50;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV50.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV50
{
    /// <summary>
    /// 職責：データ変換クラス
    /// </summary>
    public class CConvertDevice
    {
        #region 変換(V79 —> V5)

        /// <summary>
        /// 本体情報を変換
        /// </summary>
        /// <param name="_Device">本体情報(V7.1 9以降)</param>
        /// <returns>本体情報(V5.0)</returns>
        public static V50.CDevice DeviceToV50(V79.CDevice _Device)
        {
            // A null _Device throws a NullReferenceException at the first property read, and only
            // these six properties are carried into the new object.
            V50.CDevice retvalv50 = new V50.CDevice();
            retvalv50.FWVersion = _Device.FWVersion;
            retvalv50.HostAddress = _Device.HostAddress;
            retvalv50.MacAddress = _Device.MacAddress;
            retvalv50.ModelName = _Device.ModelName;
            retvalv50.SysName = _Device.SysName;
            retvalv50.SysObjectId = _Device.SysObjectId;
            return retvalv50;
        }

        /// <summary>
        /// 本体情報を変換
        /// </summary>
        /// <param name="_DeviceData">本体情報(V7.1 9以降)</param>
        /// <returns>本体情報(V5.0)</returns>
        public static V50.Device.CDeviceData DataDataToV50(V79.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            V50.Device.CDeviceData deviceData = new V50.Device.CDeviceData();

            // アドレス変換
            deviceData.Address = new V50.Device.CAddress();
            // Address is always created, so the result holds an empty CAddress even when the
            // source has none; each of the three lists below is converted only when its source
            // list is non-null, and otherwise keeps whatever a new CAddress starts with.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    deviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    deviceData.Address.GroupAbbrCollection =
                        Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    deviceData.Address.ProgramKeyCollection =
                        Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // 認証情報変換
            if (_DeviceData.Authentication != null)
            {
                // Authentication is built only when the source has it, so _AppOption is read only
                // on this path; its BulkFunctionConvertUserSelect flag goes to the setting
                // conversion together with a work variable that starts as null and is passed by
                // ref.
                V50.Device.UserAuth.CAuthSetting authSettingWork = null;
                // DefaultSettingはシートパラーメータ経由にしました。
                deviceData.Authentication = new V50.Device.CAuthentication();
                bool bolConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect;
                deviceData.Authentication.AuthSetting = V79toV50.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref authSettingWork, bolConvertUserSelect);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    deviceData.Authentication.UserCollection =
                        UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // IsMonochrome is used only by the track conversion.
                    deviceData.Authentication.TrackCollection =
                        UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }
            }

            return deviceData;
        }
        #endregion
    }
}
