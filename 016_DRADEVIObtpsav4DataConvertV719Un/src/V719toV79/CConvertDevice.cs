/*
 * Converts device records from the V719 data objects to the V79 ones. DevicetoV79 copies the
 * device's identifying fields. DataDatatoV79 builds the address book and authentication parts by
 * handing each source collection to the matching V719toV79 converter, passing the app options and
 * the monochrome flag to the converters that take them.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV719;
using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV79
{
    public class CConvertDevice
    {
        /// <summary>
        /// Builds a fresh V79 object on each call, so nothing from an earlier device carries over.
        /// _Device is dereferenced directly, so it must not be null.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.CDevice DevicetoV79(DRADEVIO.bt.psa.v4.DataObjectV719.CDevice _Device)
        {
            return new DRADEVIO.bt.psa.v4.DataObjectV79.CDevice()
            {

                //アドレスブックなどデバイス固有に値を持つもの以外はコピー
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId,
            };
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData DataDatatoV79(DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData deviceData = new CDeviceData(); //指定の型を作成

            //アドレスの作成
            deviceData.Address = new CAddress();
            // Address is created in every case, so callers get an empty CAddress even when the
            // source has none. Each of the three collections is converted only when present;
            // otherwise it keeps the new CAddress's initial value.
            if (_DeviceData.Address != null)
            {
                //アドレスの要素が存在すれば1つずつ変換について作成する
                if (_DeviceData.Address.AbbrCollection != null)
                    deviceData.Address.AbbrCollection = V719toV79.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);

                if (_DeviceData.Address.GroupAbbrCollection != null)
                    deviceData.Address.GroupAbbrCollection = V719toV79.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);

                if (_DeviceData.Address.ProgramKeyCollection != null)
                    deviceData.Address.ProgramKeyCollection = V719toV79.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
            }

            //認証の作成
            if (_DeviceData.Authentication != null)
            {
                // Unlike Address, Authentication stays null in the result when the source has
                // none.
                deviceData.Authentication = new CAuthentication();

                bool UserSelect = _AppOption.BulkFunctionConvertUserSelect;
                // dest starts null and is passed by ref. Only the return value of ConvertItem is
                // stored; dest is not read afterwards.
                DataObjectV79.Device.UserAuth.CAuthSetting dest = null;
                //認証設定の作成
                deviceData.Authentication.AuthSetting = V719toV79.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref dest, UserSelect);
                //認証情報のユーザ情報の作成
                if (_DeviceData.Authentication.UserCollection != null)
                    deviceData.Authentication.UserCollection = V719toV79.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                //認証情報の部門管理情報の作成
                if (_DeviceData.Authentication.TrackCollection != null)
                    deviceData.Authentication.TrackCollection = V719toV79.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
            }
            // The result always has a non-null Address, while Authentication is non-null only when
            // the source had one.
            return deviceData;
        }
    }
}
