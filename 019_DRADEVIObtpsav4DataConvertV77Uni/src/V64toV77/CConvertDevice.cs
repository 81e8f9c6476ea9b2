/*
 * Converts device data into V77 form: DevicetoV77 makes a fresh copy of a device's identity
 * fields, and DataDatatoV77 rebuilds the address-book and authentication sections from V64 device
 * data. Each collection goes to its own converter only when the source holds it, so an absent
 * section stays as the new V77 object creates it. The application options and the monochrome flag
 * are passed through to the user and track converters.
 */
using DRADEVIO.bt.psa.v4.DataObjectV64.Device;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DV64C = DRADEVIO.bt.psa.v4.DataObjectV64.Device;



namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V64toV77
{
    /// <summary>
    /// CConvertDevice
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// DevicetoV77
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static DataObjectV77.CDevice DevicetoV77(DataObjectV77.CDevice _Device)
        {
            // Only six identity fields are carried over; every other member keeps the new object's
            // defaults, and the argument is only read, never changed.
            DataObjectV77.CDevice V77Device = new DataObjectV77.CDevice();
            V77Device.FWVersion = _Device.FWVersion;
            V77Device.HostAddress = _Device.HostAddress;
            V77Device.MacAddress = _Device.MacAddress;
            V77Device.ModelName = _Device.ModelName;
            V77Device.SysName = _Device.SysName;
            V77Device.SysObjectId = _Device.SysObjectId;
            return V77Device;

        }

        /// <summary>
        /// DataDatatoV77
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <param name="_AppOption"></param>
        /// <param name="IsMonochrome"></param>
        /// <returns></returns>
        public static DataObjectV77.Device.CDeviceData DataDatatoV77(DV64C.CDeviceData _DeviceData,CAppOption _AppOption,bool IsMonochrome)
        {
            DataObjectV77.Device.CDeviceData V77DeviceData = new DataObjectV77.Device.CDeviceData();
            //CDeviceDataのアドレスデータ
            V77DeviceData.Address = new DataObjectV77.Device.CAddress();

            if (_DeviceData.Address != null)
            {
                //アドレスのAbbrCollection
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    // Each of the three address collections is converted only when its source
                    // collection is non-null; otherwise the new CAddress keeps whatever its
                    // constructor set.
                    V77DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                //GroupAbbrCollection
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    V77DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                //CProgramKeyCollections
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    V77DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            //認証データの生成
            if (_DeviceData.Authentication != null)
            {
                // This null variable only fills the ref destination argument of ConvertItem; the
                // converted setting is taken from the return value.
                DataObjectV77.Device.UserAuth.CAuthSetting nullV75AuthSetting = null;

                V77DeviceData.Authentication = new DataObjectV77.Device.CAuthentication();

                // The BulkFunctionConvertUserSelect option is forwarded as the anonymous-user
                // initialisation flag of the authentication setting conversion.
                bool bAnonymousUserInitFlag = _AppOption.BulkFunctionConvertUserSelect;

                V77DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref nullV75AuthSetting, bAnonymousUserInitFlag);

                //AuthenticationのUserコレクション
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // The monochrome flag goes to both the user and the track converter, while the
                    // application options go only to the user converter.
                    V77DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    V77DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }

            }
            // When the source has no authentication data, the result's Authentication is left as
            // the CDeviceData constructor set it.
            return V77DeviceData;
        }


    }
}
