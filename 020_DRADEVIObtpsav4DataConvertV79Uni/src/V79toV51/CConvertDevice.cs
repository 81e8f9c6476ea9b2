/*
 * Builds V51 device objects from V79 ones. DeviceToV51 copies six fields of a device.
 * DataDataToV51 builds the address-book and user-authentication parts of the device data. It hands
 * each non-null source collection to its own converter in the Address and UserAuth namespaces. The
 * application options and the monochrome flag are only passed through to the authentication
 * converters, and nothing is kept between calls.
 */
using System;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV79;
using src_types = DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using kind = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine;
using v2interface = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;

using dest_types = DRADEVIO.bt.psa.v4.DataObjectV51.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV51
{
    /// <summary>
    /// DataObjectV51クラスDataObject変換オーバーライド
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// ConvertDeviceDataReplace
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV51.CDevice DeviceToV51(DRADEVIO.bt.psa.v4.DataObjectV79.CDevice _Device)
        {

            // A new destination is always created and only the six fields below are copied, so any
            // other V51 property keeps the value the constructor gives it. The source is read
            // without a null check, so it must not be null.
            DRADEVIO.bt.psa.v4.DataObjectV51.CDevice _DestDevice = new DRADEVIO.bt.psa.v4.DataObjectV51.CDevice();
            _DestDevice.FWVersion = _Device.FWVersion;
            _DestDevice.HostAddress = _Device.HostAddress;
            _DestDevice.MacAddress = _Device.MacAddress;
            _DestDevice.ModelName = _Device.ModelName;
            _DestDevice.SysName = _Device.SysName;
            _DestDevice.SysObjectId = _Device.SysObjectId;

            return _DestDevice;
        }

        /// <summary>
        /// ConvertDataDataReplace
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <param name="_AppOption"></param>
        /// <param name="IsMonochrome"></param>
        /// <returns></returns>
        public static dest_types.CDeviceData DataDataToV51(DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData _DeviceData, v2interface.AppOption.CAppOption _AppOption, bool IsMonochrome)
        {

            // The result is built from scratch, and any section not filled in below keeps the
            // value the new CDeviceData starts with.
            dest_types.CDeviceData _DestDeviceData = new dest_types.CDeviceData();
            #region Adress
            //アドレス帳情報
            _DestDeviceData.Address = new dest_types.CAddress();
            // The destination Address is created before this check, so it exists even when the
            // source has no address section. Each collection below is converted only when its
            // source list is non-null; otherwise it keeps the value of the new CAddress.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _DestDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _DestDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _DestDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            #endregion Addres

            #region UserAuth
            // The Authentication section is created only when the source has one; otherwise it
            // keeps the value the new CDeviceData starts with.
            if (_DeviceData.Authentication != null)
            {
                // destAuthSetting is passed by reference as null. The value that ConvertItem
                // returns, not this variable, is what gets stored in AuthSetting.
                dest_types.UserAuth.CAuthSetting destAuthSetting = null;
                _DestDeviceData.Authentication = new dest_types.CAuthentication();
                // Only the user-selection option is handed to the AuthSetting conversion as its
                // flag, while the whole options object goes to the user and track converters.
                bool _UserAuth = _AppOption.BulkFunctionConvertUserSelect;
                
                // Unlike the two collections below, AuthSetting is handed over without a null
                // check of its own.
                _DestDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref destAuthSetting, _UserAuth);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    _DestDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // The track conversion is the only step that receives the monochrome flag.
                    _DestDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }
            }
            #endregion UserAuth

            return _DestDeviceData;
        }
    }
}
