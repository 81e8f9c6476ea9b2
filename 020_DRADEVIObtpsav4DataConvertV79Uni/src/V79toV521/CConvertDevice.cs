/*
 * Builds V521 device objects from V79 ones. DeviceToV521 copies only the device's identity fields.
 * DataDataToV521 always creates an Address, fills each of its collections only when the source has
 * one, and creates Authentication only when the source has it, passing the app options and the
 * monochrome flag on to the user and track converters.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV521;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV521
{
    public class CConvertDevice
    {
        /// <summary>
        ///装置基本情報をV521のインスタンスへコピーする
        /// </summary>
        /// <param name="_Device">_Device:コピー元のインスタンスデータ</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV521.CDevice DeviceToV521(DRADEVIO.bt.psa.v4.DataObjectV79.CDevice _Device)
        {
            // CDevice here is the V521 type brought in by the DataObjectV521 using directive; only
            // these six identity fields are copied, and every other member keeps its constructor
            // value.
            CDevice DidGet = new CDevice() 
            { 
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };

            return DidGet;
        }

        /// <summary>
        /// ＤｅｖｉｃｅＤａｔａ	情報をV521のインスタンスへコピーする
        /// </summary>
        /// <param name="_DeviceData">_DeviceData:コピー元のインスタンスデータ</param>
        /// <param name="_AppOption">_AppOption:アプリオプションの情報</param>
        /// <param name="IsMonochrome">IsMonochrome:モノクロで変換するかのフラグ（トラック認証情報のカラー設定利用有無)</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData DataDataToV521
            (DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData DidGet = new DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData();

            // Address is created even when the source has none, so the result never lacks an
            // Address; a collection whose source is null keeps whatever value CAddress gives it by
            // default.
            DidGet.Address = new DRADEVIO.bt.psa.v4.DataObjectV521.Device.CAddress();
            if (null != _DeviceData.Address)
            {
                var _Address = _DeviceData.Address;
                var _DesAddress = DidGet.Address;

                // Abbreviations go through CreateCollection, which filters entries, while group
                // and program-key collections use Convert.
                if (null != _Address.AbbrCollection)
                    _DesAddress.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV521.Address.CAbbr.CreateCollection(_Address.AbbrCollection); ;

                if (null != _Address.GroupAbbrCollection)
                    _DesAddress.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV521.Address.CGroupAbbr.Convert(_Address.GroupAbbrCollection); ;

                if (null != _Address.ProgramKeyCollection)
                    _DesAddress.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV521.Address.CProgramKey.Convert(_Address.ProgramKeyCollection); ;
            }

            // Authentication is created only when the source has one; otherwise DidGet keeps
            // whatever value CDeviceData gives it by default.
            if (null != _DeviceData.Authentication)
            {
                var _Auth = _DeviceData.Authentication;

                // Passed as null by ref, so ConvertItem receives no existing object to fill.
                DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting _DestAuthSetting = null;
                DidGet.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV521.Device.CAuthentication();
                DidGet.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV521.UserAuth.CAuthSetting.ConvertItem(_Auth.AuthSetting, ref _DestAuthSetting);

                if (null != _Auth.UserCollection)
                    DidGet.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV521.UserAuth.CUser.CreateCollection(_Auth.UserCollection, _AppOption);

                // IsMonochrome reaches only the track conversion, and _AppOption reaches both the
                // user and the track conversions.
                if (null != _Auth.TrackCollection)
                    DidGet.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV521.UserAuth.CTrack.CreateCollection(_Auth.TrackCollection, _AppOption, IsMonochrome);
            }
            return DidGet;
        }
    }
}
