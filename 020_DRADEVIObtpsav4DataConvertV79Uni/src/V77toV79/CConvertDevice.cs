/*
 * Turns device data from the older object model (the Old79 alias, bound to the DataObjectV77
 * namespace) into the New79 types. DevicetoV79 builds a fresh CDevice from six identity properties
 * of its argument. DataDatatoV79 walks the address book and authentication parts, hands each
 * non-null collection to its own converter class, and puts the results into a new CDeviceData. The
 * application options and the monochrome flag go only to the authentication converters; the
 * address converters receive just their source collections.
 */
using Old79 = DRADEVIO.bt.psa.v4.DataObjectV77.Device;
using New79 = DRADEVIO.bt.psa.v4.DataObjectV79;
using New611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V77toV79.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V77toV79.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V77toV79
{
    /// <summary>
    /// CDevice機器情報の変換用クラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// 機器コレクションをバージョン４に変換する
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static New79.CDevice DevicetoV79(New79.CDevice _Device)
        {
            // Only these six properties are carried over into a new instance; any other property
            // of the result keeps what the New79.CDevice constructor gives it.
            New79.CDevice device = new New79.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };

            return device;
        }

        /// <summary>
        /// _DeviceData must not be null, since its members are read without a check; _AppOption is
        /// dereferenced only when Authentication is present.
        /// </summary>
        public static New79.Device.CDeviceData DataDatatoV79(Old79.CDeviceData _DeviceData,
            CAppOption _AppOption, bool IsMonochrome)
        {
            New79.Device.CDeviceData DeviceData = new New79.Device.CDeviceData();

            // The new Address is created even when the source has none, so the result always has a
            // non-null Address; a collection whose source is null is simply not assigned.
            DeviceData.Address = new New79.Device.CAddress();
            if (null != _DeviceData.Address)
            {
                if (null != _DeviceData.Address.AbbrCollection)
                {
                    DeviceData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (null != _DeviceData.Address.GroupAbbrCollection)
                {
                    DeviceData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (null != _DeviceData.Address.ProgramKeyCollection)
                {
                    DeviceData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            // Unlike Address, Authentication is created only when the source has one; otherwise
            // the result's Authentication stays as the CDeviceData constructor set it.
            if (null != _DeviceData.Authentication)
            {
                New79.Device.UserAuth.CAuthSetting authSetting = null;
                DeviceData.Authentication = new New79.Device.CAuthentication();
                #region 折り畳み:: CAuthSetting変換実装

                // The user's bulk-function choice from the options decides how
                // CAuthSetting.ConvertItem converts the setting; authSetting starts null and is
                // passed by reference, and the returned value is what gets stored.
                bool BulkFunction = _AppOption.BulkFunctionConvertUserSelect;
                // CAuthentication AuthSetting
                DeviceData.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting,
                    ref authSetting, BulkFunction);

                #endregion

                if (null != _DeviceData.Authentication.UserCollection)
                {
                    // Users and tracks both receive IsMonochrome, and users also get the whole
                    // option set.
                    DeviceData.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection,
                        _AppOption, IsMonochrome);
                }

                if (null != _DeviceData.Authentication.TrackCollection)
                {
                    DeviceData.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            return DeviceData;
        }
    }
}
