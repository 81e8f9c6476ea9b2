/*
 * Converts a V79 device and its device data into V34 objects. DeviceToV34 copies the device
 * identity fields into a new device. DataDataToV34 builds the device data by handing each
 * address-book collection and each authentication part to its own converter, and skips any part
 * that is null in the source. Only the authentication parts read the app option.
 */
#region using 使用クラスリスト
using DataObject79 = DRADEVIO.bt.psa.v4.DataObjectV79;
using DataObject34 = DRADEVIO.bt.psa.v4.DataObjectV34;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
#endregion using 使用クラスリスト

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV34
{
    public class CConvertDevice
    {
        /// <summary>
        /// Only these six fields are copied, so anything else on the result keeps its constructor
        /// value. A null _Device throws NullReferenceException.
        /// </summary>
        public static DataObject34.CDevice DeviceToV34(DataObject79.CDevice _Device)
        {
            DataObject34.CDevice result = new DataObject34.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
            return result;
        }

        public static DataObject34.Device.CDeviceData DataDataToV34(DataObject79.Device.CDeviceData _DeviceData,
                        CAppOption _AppOption)
        {
            DataObject34.Device.CDeviceData wDD = new DataObject34.Device.CDeviceData();
            // Address is created even when the source has none, so callers always get a non-null
            // address object. Any collection that is null in the source stays at its default on
            // the result.
            wDD.Address = new DataObject34.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    wDD.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    wDD.Address.GroupAbbrCollection =
                                Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    wDD.Address.ProgramKeyCollection =
                                Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            if (_DeviceData.Authentication != null)
            {
                // wASet starts null and is passed by ref, so ConvertItem gets no existing target
                // to fill. Only its return value is stored.
                DataObject34.Device.UserAuth.CAuthSetting wASet = null;

                // Authentication is created only when the source has one. Otherwise the result
                // keeps whatever value its constructor gave it.
                wDD.Authentication = new DataObject34.Device.CAuthentication();

                var UA = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting,
                                ref wASet, _AppOption.BulkFunctionConvertUserSelect);

                wDD.Authentication.AuthSetting = UA;

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Unlike the track collection, the user conversion also receives the whole app
                    // option.
                    wDD.Authentication.UserCollection =
                                UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    wDD.Authentication.TrackCollection =
                                UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                }
            }

            return wDD;
        }
    }
}
