/*
 * Converts device records into V711 data objects: DevicetoV711 builds a fresh CDevice holding six
 * copied identity fields, and DataDatatoV711 assembles a V711 CDeviceData by handing each
 * address-book and authentication collection to its own converter. A source section or collection
 * is converted only when it is non-null, so a missing part leaves the new object's own default in
 * place. The app option and the monochrome flag are not used here directly; they are passed on to
 * the authentication converters.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DataObjectV711=DRADEVIO.bt.psa.v4.DataObjectV711;
using DataObjectV65 = DRADEVIO.bt.psa.v4.DataObjectV65;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V65toV711
{
    public class CConvertDevice
    {
        /// <summary>
        /// CDeviceをV711に変換
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static DataObjectV711.CDevice DevicetoV711(DataObjectV711.CDevice _Device)
        {
            // Only these six properties are carried over; every other CDevice member keeps what
            // the parameterless constructor gives it, and the argument is only read.
            return new DataObjectV711.CDevice() 
           { 
                FWVersion = _Device.FWVersion,
                HostAddress =_Device.HostAddress,
                MacAddress =_Device.MacAddress,
                ModelName =_Device.ModelName,
                SysName =_Device.SysName,
                SysObjectId =_Device.SysObjectId
           };
        }

        /// <summary>
        /// CDeviceDataをV711に変換
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <param name="_AppOption"></param>
        /// <param name="IsMonochrome"></param>
        /// <returns></returns>
        public static DataObjectV711.Device.CDeviceData DataDatatoV711(DataObjectV65.Device.CDeviceData _DeviceData, 
            CAppOption _AppOption,bool IsMonochrome)
        {
            DataObjectV711.Device.CDeviceData DeviceData = new DataObjectV711.Device.CDeviceData();

            // Address is always created, even when the source has none, so callers get an empty
            // CAddress rather than null; each collection below keeps the CAddress default when its
            // source collection is null.
            DeviceData.Address = new DataObjectV711.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(
                                                        _DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(
                                                         _DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(
                                                   _DeviceData.Address.ProgramKeyCollection);
                }
            }
            if (_DeviceData.Authentication != null)
            {
                // Starts as null and is passed by ref; the value stored in AuthSetting is
                // ConvertItem's return value, not this variable.
                DataObjectV711.Device.UserAuth.CAuthSetting authsetting = null;
                DeviceData.Authentication = new DataObjectV711.Device.CAuthentication();
                // _AppOption is read only inside this branch, so it must be non-null whenever the
                // source has Authentication; it is also passed to the user converter below
                // together with IsMonochrome.
                bool ColorOffuse = _AppOption.BulkFunctionConvertUserSelect;
                DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(
                                       _DeviceData.Authentication.AuthSetting,ref authsetting, ColorOffuse);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    DeviceData.Authentication.UserCollection = 
                        UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, 
                        _AppOption, IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    DeviceData.Authentication.TrackCollection = UserAuth.CTrack
                        .CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            return DeviceData;
        }
    }
}
