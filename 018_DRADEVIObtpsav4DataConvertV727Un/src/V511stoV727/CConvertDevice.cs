/*
 * Converts a V511s device record and its device data into V727 objects. DevicetoV727 copies six
 * identity fields into a new CDevice. DataDatatoV727 builds a new CDeviceData and fills its
 * address and authentication parts through the collection converters in the Address and UserAuth
 * classes, calling each one only when its source part is non-null. The application option reaches
 * only the user conversion, and the monochrome flag reaches only the track conversion.
 */
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V511stoV727
{
    /// <summary>
    /// Deviceの変換クラス（V511s⇒V727）
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// 機器情報をV727の機器情報に変換します
        /// </summary>
        /// <param name="_Device">変換元</param>
        /// <returns>変換後の変換先</returns>
        public static DataObjectV727.CDevice DevicetoV727(DataObjectV511s.CDevice _Device)
        {
            // Only these six fields are carried over, so any other CDevice member keeps whatever
            // value a new V727 CDevice starts with.
            return new DataObjectV727.CDevice()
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
        /// DataDataをV727のデータ情報に変換します
        /// </summary>
        /// <param name="_DeviceData">変換元</param>
        /// <param name="oAppOption">アプリケーションオプション</param>
        /// <param name="IsMonochrome">モノクロ機かどうか</param>
        /// <returns>変換後の変換先</returns>
        public static DataObjectV727.Device.CDeviceData DataDatatoV727(DataObjectV511s.Device.CDeviceData _DeviceData, CAppOption oAppOption, bool IsMonochrome)
        {
            //各オブジェクトの状態によって変換先で要素が無くなる場合があるので
            //初めに下記を作成して要素を入れ込んでから返す
            DataObjectV727.Device.CDeviceData ret = new DataObjectV727.Device.CDeviceData();

            //アドレス情報
            ret.Address = new DataObjectV727.Device.CAddress();
            // ret.Address is created before this check, so the result has an address object even
            // when the source has none; in that case the three collections keep the values a new
            // CAddress gives them.
            if (null != _DeviceData.Address)
            {
                if (null != _DeviceData.Address.AbbrCollection)
                {
                    ret.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (null != _DeviceData.Address.GroupAbbrCollection)
                {
                    ret.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (null != _DeviceData.Address.ProgramKeyCollection)
                {
                    ret.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            //認証情報
            if (null != _DeviceData.Authentication)
            {
                // Starts as null so ConvertItem gets no existing target to fill in; the object
                // stored is the one ConvertItem returns.
                DataObjectV727.Device.UserAuth.CAuthSetting toAuthSetting = null;

                // Authentication is only created when the source has it, and AuthSetting is
                // converted here without a null check of its own, unlike the two collections
                // below.
                ret.Authentication = new DataObjectV727.Device.CAuthentication();
                ret.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref toAuthSetting);
                if (null != _DeviceData.Authentication.UserCollection)
                {
                    ret.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption);
                }
                if (null != _DeviceData.Authentication.TrackCollection)
                {
                    ret.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            // The returned object is always new and never shares its top-level instance with the
            // source.
            return ret;
        }
    }
}
