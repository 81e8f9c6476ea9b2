/*
 * Converts a V55 device record into the V79 shape by building new V79 objects and filling them
 * from the V55 source, which is only read. DevicetoV79 copies the six identity fields of a device.
 * DataDatatoV79 builds the address-book and authentication parts and hands each source collection
 * to its converter in the Address and UserAuth namespaces. The option object and the monochrome
 * flag are passed only to the authentication converters; the address conversion does not use them.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V55toV79.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V55toV79.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V55toV79
{
    /// <summary>
    /// デバイスのデータオブジェクトコンバーター
    /// </summary>
    public class CConvertDevice
    {
        #region Static

        /// <summary>
        /// CDeviceオブジェクトをV79に変換
        /// </summary>
        /// <param name="_Device">V55のCDeviceオブジェクト</param>
        /// <returns>V79のCDeviceオブジェクト</returns>
        public static DataObjectV79.CDevice DevicetoV79(
            DataObjectV55.CDevice _Device)
        {
            // Builds a fresh V79 object and copies each field as it stands; a null source throws
            // NullReferenceException on the first property read.
            return new DataObjectV79.CDevice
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
        /// DeviceDataオブジェクトをV79に変換
        /// </summary>
        /// <param name="_DeviceData">V55のDeviceDataオブジェクト</param>
        /// <param name="_AppOption">コンボ用にOptionの情報を渡す</param>
        /// <param name="IsMonochrome">モノクロ機かどうか</param>
        /// <returns>V79のDeviceDataオブジェクト</returns>
        public static DataObjectV79.Device.CDeviceData
            DataDatatoV79(DataObjectV55.Device.CDeviceData _DeviceData,
            CAppOption _AppOption, bool IsMonochrome)
        {
            DataObjectV79.Device.CDeviceData obj =
                new DataObjectV79.Device.CDeviceData();

            // The address container is always created, so a source with no address still yields a
            // V79 record with a non-null Address whose collections stay as the new CAddress holds
            // them.
            obj.Address = new DataObjectV79.Device.CAddress();

            if (_DeviceData.Address != null)
            {
                // Each collection is converted only when present; a null source collection leaves
                // the matching V79 collection untouched rather than assigning null.
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    obj.Address.AbbrCollection =
                        Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    obj.Address.GroupAbbrCollection =
                        CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    obj.Address.ProgramKeyCollection =
                        CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            #region Authentication

            // Unlike Address, Authentication is created only when the source has one, so a record
            // without authentication leaves obj.Authentication unassigned; _AppOption is read only
            // inside this branch, so a null option is tolerated in that case.
            if (_DeviceData.Authentication != null)
            {
                // Passed by reference as null; the converted setting is taken from the return
                // value of ConvertItem.
                DataObjectV79.Device.UserAuth.CAuthSetting tempAuthSetting = null;

                obj.Authentication = new DataObjectV79.Device.CAuthentication();
                bool isUserSelect =
                    _AppOption.BulkFunctionConvertUserSelect;
                obj.Authentication.AuthSetting =
                    UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting,
                        ref tempAuthSetting, isUserSelect);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // The full option object and the monochrome flag go to the user conversion,
                    // while the track conversion below gets only the flag.
                    obj.Authentication.UserCollection =
                        UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection,
                        _AppOption, IsMonochrome);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    obj.Authentication.TrackCollection =
                        UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }

            #endregion Authentication

            return obj;
        }

        #endregion
    }
}
