/*
 * Converts V31 device objects into their V727 counterparts through two static methods that keep no
 * shared state. DevicetoV727 copies six identity fields into a new object. DataDatatoV727 builds a
 * new V727 device-data object and always gives it an address-book object. It fills the address
 * collection and the authentication section through per-section converters in the V31toV727
 * namespace, and skips any source section that is null.
 */
using System.Security.Cryptography.X509Certificates;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V322toV727;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V322toV727.Address;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using V322SMConnect = DRADEVIO.bt.psa.v3.DataObjectV31;
using V31Device = DRADEVIO.bt.psa.v3.DataObjectV31.Device;
using V31Common = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common;
using V31Address = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address;
using V31AdminSetting = DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting;
using V31Auth = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth;
using V727SMConnect = DRADEVIO.bt.psa.v4.DataObjectV727;
using V727Device = DRADEVIO.bt.psa.v4.DataObjectV727.Device;
using V727Common = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;
using V727Address = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using V727AdminSetting = DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting;
using V727Auth = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V31toV727
{
    /// <summary>
    /// V31なDevice情報をvStationのDevice情報に変換する。
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// V31なDevice情報をvStationのDevice情報に変換する。
        /// </summary>
        /// <param name="_Device">V31なDevice情報</param>
        /// <returns>vStation準拠のDevice情報</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.CDevice DevicetoV727(DRADEVIO.bt.psa.v3.DataObjectV31.CDevice _Device)
        {
            // Only these six fields are copied; every other member of the V727 object keeps its
            // constructor default. A null _Device throws NullReferenceException here.
            return new DRADEVIO.bt.psa.v4.DataObjectV727.CDevice
            {
                // デバイス情報
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
        }

        /// <summary>
        /// V31DeviceDataをV727フォーマットに変換する。
        /// </summary>
        /// <param name="source">V31のデータ</param>
        /// <returns>vStation向けに加工した情報</returns>
        public static V727SMConnect.Device.CDeviceData DataDatatoV727(V31Device.CDeviceData source, CAppOption oAppOption )
        {
            V727Device.CDeviceData data = new V727Device.CDeviceData();

            // アドレス帳情報
            {
                // Address is created even when the source has no address data, so callers always
                // get a non-null Address. AbbrCollection then keeps whatever the V727 constructor
                // gives it.
                data.Address = new V727Device.CAddress();

                // Both checks are needed, because either a missing address section or a missing
                // collection leaves the destination collection untouched.
                if (source.Address != null && source.Address.AbbrCollection != null)
                {
                    data.Address.AbbrCollection = V31toV727.Address.CAbbr.CreateCollection(source.Address.AbbrCollection);
                }
            }

            // ユーザ認証情報
            {
                // When the source has no authentication section, data.Authentication is never
                // assigned and stays at the V727 object's default.
                if (source.Authentication != null)
                {
                    // Starts as null and is passed by ref, so the converter receives no existing
                    // destination object to fill.
                    V727Device.UserAuth.CAuthSetting workAuthSetting = null;
                    data.Authentication = new V727Device.CAuthentication ();
                    // Unlike the two collections below, AuthSetting is passed to the converter
                    // without a null check.
                    data.Authentication.AuthSetting = V31toV727.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref workAuthSetting);

                    if (source.Authentication.UserCollection != null)
                    {
                        // Of the section converters here, only the user converter receives the
                        // application option.
                        data.Authentication.UserCollection = V31toV727.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption);
                    }

                    if (source.Authentication.TrackCollection != null)
                    {
                        data.Authentication.TrackCollection = V31toV727.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection);
                    }

                }

            }

            // The result is a new object on every call and shares no top-level instance with the
            // source.
            return data;

        }
    }
}
