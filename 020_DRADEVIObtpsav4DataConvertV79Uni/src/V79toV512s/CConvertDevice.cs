/*
 * Converts V79 device records into V512s objects. Devicetov512s copies six identity fields into a
 * new device object. DataDatatov512s builds new device data: it always creates an address
 * container, then fills the address book and authentication sections only where the source has
 * them. Each collection is handed to the Address and UserAuth converters, and _AppOption is passed
 * on to the authentication setting and user conversions.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV512s
{
    public class CConvertDevice
    {
        // 機器DataObjectV512s.CDevice へ変換
        public static DataObjectV512s.CDevice Devicetov512s(DataObjectV79.CDevice _Device)
        {
            // A new object is returned each time, and only these six properties are set from the
            // source.
            DataObjectV512s.CDevice retVal = new DataObjectV512s.CDevice();

            retVal.FWVersion = _Device.FWVersion;
            retVal.HostAddress = _Device.HostAddress;
            retVal.MacAddress = _Device.MacAddress;
            retVal.ModelName = _Device.ModelName;
            retVal.SysName = _Device.SysName;
            retVal.SysObjectId = _Device.SysObjectId;

            return retVal;
        }

        // 機器DataObjectV512s を変換
        public static DataObjectV512s.Device.CDeviceData DataDatatov512s(DataObjectV79.Device.CDeviceData _DeviceData, CAppOption _AppOption)
        {
            DataObjectV512s.Device.CDeviceData retVal = new DataObjectV512s.Device.CDeviceData();

            // アドレス帳情報の変換
            retVal.Address = new DataObjectV512s.Device.CAddress();
            // retVal.Address exists even when the source has no address section, so callers get an
            // empty container rather than null. Any sub-collection whose source is null is left
            // unassigned.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                    retVal.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                if (_DeviceData.Address.GroupAbbrCollection != null)
                    retVal.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                if (_DeviceData.Address.ProgramKeyCollection != null)
                    retVal.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
            }

            // ユーザー認証情報の変換
            if (_DeviceData.Authentication != null)
            {
                // setting starts as null and is passed by ref. Its value after the call is not
                // read here; only the returned setting is stored.
                DataObjectV512s.Device.UserAuth.CAuthSetting setting = null;
                retVal.Authentication = new DataObjectV512s.Device.CAuthentication();
                //バルク時は、そのアプリの設定を反映させる。   Ⅱ23261対応    2017.03.27
                Boolean blnUserSelect = _AppOption.BulkFunctionConvertUserSelect;
                // How the authentication setting is converted depends on the application's bulk
                // user-select option read just above.
                retVal.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref setting, blnUserSelect);

                // When the source Authentication is null, this whole block is skipped and
                // retVal.Authentication is not assigned here.
                if (_DeviceData.Authentication.UserCollection != null)
                    retVal.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption); //V512には、ユーザ認証有効無効が無いので、ここで再ドレス帳設定を同時にみることにより、V512でユーザー認証が有効無効に関わりなく、アドレス帳取得になる。
                if (_DeviceData.Authentication.TrackCollection != null)
                    retVal.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
            }
            return retVal;
        }

    }
}
