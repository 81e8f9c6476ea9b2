/*
 * Builds a V716 device data object from a V612 one. Device identity fields are copied as they are.
 * The address book and authentication sections are handed to converters in the aliased Address and
 * UserAuth namespaces. The result always gets an address object, but the authentication part is
 * filled only when the source has one, and each sub-collection is converted only when its source
 * collection is non-null.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV612.Device;
using DRADEVIO.bt.psa.v4.DataObjectV716;
using ADDRESS_V612 = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V612toV716.Address;
using USERAUTH_V612 = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V612toV716.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V612toV716
{
    public class CConvertDevice
    {
        /// <summary>
        /// Returns a new object with only these six identity fields copied; any other member keeps
        /// whatever value the constructor gives it.
        /// </summary>
        public static CDevice DevicetoV716(CDevice _Device)
        {
            return new CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId,
            };
        }

        public static DataObjectV716.Device.CDeviceData DataDatatoV716(CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            DataObjectV716.Device.CDeviceData objTgt = new DataObjectV716.Device.CDeviceData();
            #region Address;

            // Created before the null check, so the result has an address object even when the
            // source has no address data, in which case it stays empty.
            objTgt.Address = new DataObjectV716.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    objTgt.Address.AbbrCollection = ADDRESS_V612.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    objTgt.Address.GroupAbbrCollection = ADDRESS_V612.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    objTgt.Address.ProgramKeyCollection = ADDRESS_V612.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }

            }

            #endregion Address

            #region Authentication
            // When the source has no authentication data, objTgt.Authentication is not assigned
            // here and _AppOption is never read, so a null option object passes unnoticed on that
            // path.
            if (_DeviceData.Authentication != null)
            {
                DataObjectV716.Device.UserAuth.CAuthSetting dest = null;
                objTgt.Authentication = new DataObjectV716.Device.CAuthentication();
                // Only this user-select flag goes to the AuthSetting conversion, which runs
                // without a null check of its own and gets a null dest by ref. The user collection
                // conversion below receives the whole option object plus IsMonochrome.
                bool IsSelectedUserConvert = _AppOption.BulkFunctionConvertUserSelect;

                //AuthenticationSetting情報のConvert
                objTgt.Authentication.AuthSetting = USERAUTH_V612.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref dest, IsSelectedUserConvert);

                //UserCollection情報のConvert
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    objTgt.Authentication.UserCollection = USERAUTH_V612.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }


                //TrackCollection情報のConvert
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    objTgt.Authentication.TrackCollection = USERAUTH_V612.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            #endregion Authentication

            return objTgt;
        }

    }

}
