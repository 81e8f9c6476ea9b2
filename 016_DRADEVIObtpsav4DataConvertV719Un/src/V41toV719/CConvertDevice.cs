/*
 * Converts V4.1 device objects into their V7.1.9 counterparts. DevicetoV719 copies the device's
 * identifying fields one to one. DataDatatoV719 builds a new data section and hands each
 * address-book and authentication collection to its own V41toV719 converter, skipping any
 * collection that is null. Both methods are static, share no state and allocate every top-level
 * destination object themselves, so they can be called in any order.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V41toV719.UserAuth;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V41toV719.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V41toV719
{
    /// <summary>
    /// Stateless holder of the two static conversion entry points; it declares no fields.
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        ///     機器情報(V4.1)を機器情報(V7.1.9)へ変換
        /// </summary>
        /// <param name="_Device">機器情報オブジェクト(V4.1)</param>
        /// <returns>機器情報オブジェクト(V7.1.9)</returns>
        /// <remarks></remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.CDevice DevicetoV719(
            DRADEVIO.bt.psa.v4.DataObjectV41.CDevice _Device)
        {
            // Only these six fields are carried over, and a null _Device throws
            // NullReferenceException at the first property read.
            DRADEVIO.bt.psa.v4.DataObjectV719.CDevice Device = new DRADEVIO.bt.psa.v4.DataObjectV719.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };

            return Device;
        }
        /// <summary>
        ///     デバイスデータ
        /// </summary>
        /// <param name="_DeviceData">機器情報データオブジェクト(V4.1)</param>
        /// <param name="oAppOption">アプリケーションオプション情報クラス</param>
        /// <returns>機器情報データオブジェクト(V7.1.9)</returns>
        /// <remarks>戻り値データは、DeviceDataを保持している機器情報クラスのデータ部。</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData DataDatatoV719(DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData _DeviceData,
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The Address part is always created, so the result has a non-null Address even when
            // the source has none. Authentication, by contrast, stays unset unless the source has
            // one.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData destData = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData();

            // Address
            destData.Address = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.CAddress();
            // Each collection is converted only when present. A missing one keeps whatever value
            // the new CAddress starts with, instead of null being handed to a converter.
            if (_DeviceData.Address != null)
            {
                // bug#216 Exceptionが発生するので回避
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    destData.Address.AbbrCollection = V41toV719.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    destData.Address.GroupAbbrCollection = V41toV719.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    destData.Address.ProgramKeyCollection = V41toV719.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            // Authentication
            if (_DeviceData.Authentication != null)
            {
                // The local starts null and is passed by reference to the converter. Only the
                // return value is stored, and the local is not read afterwards.
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CAuthSetting authSetting = null;
                destData.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.CAuthentication();
                // Unlike the user and track collections below, AuthSetting is passed on whenever
                // Authentication exists, without a null check of its own.
                destData.Authentication.AuthSetting = V41toV719.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref authSetting);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Only the user conversion receives oAppOption, which is the one use of that
                    // parameter in DataDatatoV719.
                    destData.Authentication.UserCollection = V41toV719.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    destData.Authentication.TrackCollection = V41toV719.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                }
            }

            return destData;
        }
    }
}
