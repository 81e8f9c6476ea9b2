/*
 * Builds V66s device objects from V79 ones. DevicetoV66s copies six identity fields of the device
 * into a new object. DataDatatoV66s always creates the Address part and fills each address
 * collection only when its source collection exists. The Authentication part is created only when
 * the source has one, and there the auth setting, user and track collections are converted with
 * values from the application options. A null source collection leaves the matching V66s
 * collection unassigned.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV66s.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV66s.UserAuth;
using V66s = DRADEVIO.bt.psa.v4.DataObjectV66s;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV66s
{
    /// <summary>
    /// 本体情報変換クラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// デバイス情報を変換
        /// </summary>
        /// <param name="_Device">変換前デバイス情報</param>
        /// <returns>変換後デバイス情報</returns>
        public static V66s.CDevice DevicetoV66s(V79.CDevice _Device)
        {
            return new V66s.CDevice() { FWVersion = _Device.FWVersion, HostAddress = _Device.HostAddress, MacAddress = _Device.MacAddress, ModelName = _Device.ModelName, SysName = _Device.SysName, SysObjectId = _Device.SysObjectId };
        }

        /// <summary>
        /// デバイスデータをV66sに変換
        /// </summary>
        /// <param name="_DeviceData">変換前デバイスデータ</param>
        /// <param name="_AppOption">アプリケーションオプション</param>
        /// <returns>変換後デバイスデータ</returns>
        public static V66s.Device.CDeviceData DataDatatoV66s(V79.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            V66s.Device.CDeviceData retVal = new V66s.Device.CDeviceData();

            #region 短縮
            //--------------------------
            // Address
            //--------------------------
            retVal.Address = new V66s.Device.CAddress();
            // A null source Address still yields a newly created CAddress, so callers can read
            // retVal.Address without a null check.
            if (_DeviceData.Address != null)
            {
                // Abbreviated entries go through CreateCollection, while group entries and program
                // keys go through Convert.
                if (_DeviceData.Address.AbbrCollection != null)
                    retVal.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);

                if (_DeviceData.Address.GroupAbbrCollection != null)
                    retVal.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);

                if (_DeviceData.Address.ProgramKeyCollection != null)
                    retVal.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
            }
            #endregion
            #region  認証情報
            //--------------------------
            // Authentication
            //--------------------------
            if (_DeviceData.Authentication != null)
            {
                // Passed by ref starting from null; the value returned by ConvertItem is what gets
                // stored.
                V66s.Device.UserAuth.CAuthSetting cDestAuthSetting = null;
                retVal.Authentication = new V66s.Device.CAuthentication();
                // _AppOption is read only on this branch: its BulkFunctionConvertUserSelect value
                // goes to the auth-setting conversion, and the whole options object goes to the
                // user and track conversions.
                bool IsBulk = _AppOption.BulkFunctionConvertUserSelect;
                retVal.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref cDestAuthSetting,IsBulk);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    retVal.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // IsMonochrome is used only here, for the track conversion.
                    retVal.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }

            }
            #endregion
            return retVal;
        }
    }
}
