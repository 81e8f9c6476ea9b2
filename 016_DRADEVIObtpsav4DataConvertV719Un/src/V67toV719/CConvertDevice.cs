/*
 * Builds V719 device objects from V67 data. DevicetoV719 makes a new device that carries six
 * identity fields of an existing one. DataDatatoV719 assembles a new V719 device data object by
 * passing each source section to its converter. Address collections go to the Address converters,
 * while the authentication settings, users and tracks go to the UserAuth converters, along with
 * the application option and the monochrome flag. A section is converted only when its source part
 * is non-null, and any section left out keeps the value the new object's constructor gives it.
 */
using System;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V67toV719
{
    /// <summary>
    /// 　CDevice,CDeviceDataの変換を行うクラスです
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// v4.DataObjectV719.CDeviceの機器情報をコピーした新しいv4.DataObjectV719.CDeviceを生成します。
        /// </summary>
        /// <param name="_Device">機器情報(v4.DataObjectV719.CDevice)</param>
        /// <returns>v4.DataObjectV719.CDeviceを返却します。</returns>
        public static DataObjectV719.CDevice DevicetoV719(DataObjectV719.CDevice _Device)
        {

            // Properties other than the six copied below keep their constructor values, and a null
            // argument fails on the first read with a NullReferenceException.
            DataObjectV719.CDevice destDevice = new DataObjectV719.CDevice();
            destDevice.FWVersion = _Device.FWVersion;
            destDevice.HostAddress = _Device.HostAddress;
            destDevice.MacAddress = _Device.MacAddress;
            destDevice.ModelName = _Device.ModelName;
            destDevice.SysName = _Device.SysName;
            destDevice.SysObjectId = _Device.SysObjectId;

            return destDevice;
        }

        /// <summary>
        /// v4.DataObjectV67.Device.CDeviceDataをv4.DataObjectV719.Device.CDeviceDataに変換します
        /// </summary>
        /// <param name="_DeviceData">v2機器情報(v4.DataObjectV67.Device.CDeviceData)</param>
        /// <param name="_AppOption">アプリケーションオプション(v2.Plugin.InterfaceDefine.AppOption.CAppOption)</param>
        /// <param name="IsMonochrome">true:モノクロ/false:カラー</param>
        /// <returns>v4.DataObjectV719.Device.CDeviceDataを返却します。</returns>
        /// <exception cref=" System.Exception">予期せぬエラーが発生した時に発生</exception>  
        public static DataObjectV719.Device.CDeviceData DataDatatoV719(DataObjectV67.Device.CDeviceData _DeviceData
            , DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption
            , Boolean IsMonochrome)
        {
            
            // A null _DeviceData throws a NullReferenceException at the first check below, and
            // _AppOption is read only when the source has authentication data.
            DataObjectV719.Device.CDeviceData devData = new DataObjectV719.Device.CDeviceData();

            // The address part is always created, even when the source has no address, so the
            // result never has a null Address; a collection missing in the source keeps the value
            // the constructor gave it.
            devData.Address = new DataObjectV719.Device.CAddress();
            if (null != _DeviceData.Address)
            {
                if (null != _DeviceData.Address.AbbrCollection)
                {
                    devData.Address.AbbrCollection =
                        Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (null != _DeviceData.Address.GroupAbbrCollection)
                {
                    devData.Address.GroupAbbrCollection =
                         Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (null != _DeviceData.Address.ProgramKeyCollection)
                {
                    devData.Address.ProgramKeyCollection =
                        Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            
            if (null != _DeviceData.Authentication)
            {
                //認証
                //認証を7.19にコンバートします
                DataObjectV719.Device.UserAuth.CAuthSetting destAuthSetting = null;
                // Authentication is created only inside this branch, so a source without it leaves
                // devData.Authentication as the constructor set it.
                devData.Authentication = new DataObjectV719.Device.CAuthentication();
                Boolean IsPlugin = _AppOption.BulkFunctionConvertUserSelect;//true:プラグインONOFF考慮有り

                // destAuthSetting starts as null and is passed by ref, but the value stored here
                // is the method's return value, not that variable.
                devData.Authentication.AuthSetting
                    = UnityToUnity.V67toV719.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref destAuthSetting, IsPlugin);


                //ユーザ認証設定

                if (null != _DeviceData.Authentication.UserCollection)
                {

                    // The user converter receives both the application option and the monochrome
                    // flag, while the track converter below receives only the monochrome flag.
                    devData.Authentication.UserCollection
                        = UnityToUnity.V67toV719.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }

                if (null != _DeviceData.Authentication.TrackCollection)
                {
                    //部門認証設定
                    devData.Authentication.TrackCollection =
                         UnityToUnity.V67toV719.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);

                }

            }
            
            return devData;
        }
    }
}
