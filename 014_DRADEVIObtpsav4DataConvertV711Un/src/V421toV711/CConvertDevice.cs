/*
 * Converts V421 device data into V711 objects. DevicetoV711 copies the device's identity fields
 * into a new V711 device. DataDatatoV711 builds a new V711 device-data object and fills its
 * address and authentication parts. It does this by handing each source collection to the matching
 * converter under the Address and UserAuth namespaces. Of the two extra arguments, the app option
 * goes only to the user converter and the monochrome flag only to the track converter.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V421toV711
{
    /// <summary>
    /// 製品非依存データの各種コンポーネントをインスタンス化し値を格納する。
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// 製品の装置本体のデータを変換します。
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static DataObjectV711.CDevice DevicetoV711(DataObjectV421.CDevice _Device)
        {
            // There is no null check, so _Device must be non-null. Each of the six fields is
            // copied unchanged into a new object, and nothing from the source object is reused.
            return new DRADEVIO.bt.psa.v4.DataObjectV711.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
        }

        /// <summary>
        /// 製品データの各種コレクションを取得し、値を格納します。
        /// </summary>
        /// <param name="_DeviceData">変換前装置情報データ</param>
        /// <param name="oAppOption"></param>
        /// <returns>変換後装置情報データ</returns>
        public static DataObjectV711.Device.CDeviceData DataDatatoV711(DataObjectV421.Device.CDeviceData _DeviceData, CAppOption oAppOption, bool IsMonochrome)
        {
            // The result is always a new object. Its parts are filled only where the source has
            // data, so a source with neither Address nor Authentication still yields a result,
            // holding an empty Address.
            DataObjectV711.Device.CDeviceData _resultDeviceData = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.CDeviceData();

            //送信先短縮番号情報の取得
            _resultDeviceData.Address = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.CAddress();
            // The V711 Address object is created even when the source has none. Each of its three
            // collections is set only when the matching source collection is non-null. A missing
            // source list leaves that collection at whatever the new object holds by default.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _resultDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _resultDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _resultDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            //ユーザ認証情報の取得
            if (_DeviceData.Authentication != null)
            {
                // Authentication, unlike Address, stays unset when the source has none.
                DataObjectV711.Device.UserAuth.CAuthSetting _sourceAuthSettingOut = null;

                _resultDeviceData.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.CAuthentication();
                // AuthSetting is converted whether or not the source setting is null. The null
                // variable is passed by ref and is not read again here.
                _resultDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _sourceAuthSettingOut);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    _resultDeviceData.Authentication.UserCollection = DataConvertV711.UnityToUnity.V421toV711.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _resultDeviceData.Authentication.TrackCollection = DataConvertV711.UnityToUnity.V421toV711.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            return _resultDeviceData;
        }
    }
}
