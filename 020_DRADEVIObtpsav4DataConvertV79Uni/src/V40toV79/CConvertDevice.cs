/*
 * Converts version 40 device records into new version 79 objects. DevicetoV79 copies six identity
 * fields one to one. DataDatatoV79 builds a V79 device data object in two parts: the address book
 * and authentication. It hands abbreviation lists, the auth setting, users and card tracks to
 * converters in the Address and UserAuth namespaces. The source objects are only read here.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using V40 = DRADEVIO.bt.psa.v4.DataObjectV40;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V40toV79
{
    /// <summary>
    /// デバイスのコンバートを行う
    /// </summary>
    public class CConvertDevice
    {
        #region static メソッド

        #region DevicetoV79
        /// <summary>
        /// V79デバイスに変換する
        /// </summary>
        /// <param name="_Device">変換元</param>
        /// <returns>変換後</returns>
        public static V79.CDevice DevicetoV79(V40.CDevice _Device)
        {
            // _Device must not be null, because every field is read from it directly with no
            // check.
            V79.CDevice Device = new V79.CDevice();
            Device.FWVersion = _Device.FWVersion;
            Device.HostAddress = _Device.HostAddress;
            Device.MacAddress = _Device.MacAddress;
            Device.ModelName = _Device.ModelName;
            Device.SysName = _Device.SysName;
            Device.SysObjectId = _Device.SysObjectId;
            return Device;
        }
        #endregion

        #region DataDatatoV79
        /// <summary>
        /// V79デバイスデータに変換する
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="oAppOption">AppOption</param>
        /// <returns>変換後</returns>
        public static V79.Device.CDeviceData DataDatatoV79(V40.Device.CDeviceData source, CAppOption oAppOption)
        {
            V79.Device.CDeviceData dest = new V79.Device.CDeviceData();

            //アドレス帳
            dest.Address = new V79.Device.CAddress();
            // dest.Address is created before this check, so the result always has an Address
            // object. When the source has no address book or no abbreviation list, that object is
            // left without a collection.
            if (source.Address != null)
            {
                if (source.Address.AbbrCollection != null)
                {
                    dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection);
                }
            }

            //認証
            if (source.Authentication != null)
            {
                // Starts as null and is passed by reference. Its value after the call is not used
                // here; only the returned setting is stored.
                V79.Device.UserAuth.CAuthSetting _AuthSetting = null;
                // Authentication is created only inside this branch, so a source without
                // authentication leaves dest.Authentication unset, unlike Address.
                dest.Authentication = new V79.Device.CAuthentication();
                //認証.認証方式設定
                dest.Authentication.AuthSetting =
                    UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref _AuthSetting);
                //認証.ユーザー情報
                if (source.Authentication.UserCollection != null)
                {
                    // The user conversion is the only step that receives oAppOption.
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption);
                }
                //認証.カード情報
                if (source.Authentication.TrackCollection != null)
                {
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection);
                }
            }

            // The caller gets a new object with no references to the source's containers.
            return dest;
        }
        #endregion

        #endregion
    }
}
