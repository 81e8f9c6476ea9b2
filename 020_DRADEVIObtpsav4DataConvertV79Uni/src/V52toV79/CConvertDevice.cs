/*
 * Converts a device header and its device data from the older object model into the V79 objects.
 * DevicetoV79 copies six identification fields into a new V79 CDevice. DataDatatoV79 builds a new
 * CDeviceData by handing each address and authentication collection to its own per-type converter.
 * It converts only source collections that are non-null, and it forwards the app option and the
 * monochrome flag to the authentication converters.
 */
using System;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DataV52 = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V52toV79.Address;
using UA52 = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V52toV79.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V52toV79
{
    /// <summary>
    /// Device、CDeviceData変換クラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// Device情報の変換
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.CDevice DevicetoV79(DRADEVIO.bt.psa.v4.DataObjectV52.CDevice _Device)
        {
            // Only these six fields are carried over; any other V79 CDevice members keep the
            // values the constructor gives them.
            DRADEVIO.bt.psa.v4.DataObjectV79.CDevice cDev = new DRADEVIO.bt.psa.v4.DataObjectV79.CDevice
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId,
            };
            return cDev;
        }
        /// <summary>
        /// CDeviceData変換
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <returns></returns>
        public static CDeviceData DataDatatoV79(DRADEVIO.bt.psa.v4.DataObjectV52.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            // Starts as null and is passed by ref to the AuthSetting converter so that the
            // converter can assign it; this method does not read it afterwards.
            CAuthSetting authSetting = null;

            CDeviceData Convert = new CDeviceData();

            // アドレス情報変換
            Convert.Address = new CAddress();

            // Address is created before this check, so the result has a CAddress even when the
            // source has none; each of its collections is set only when the matching source
            // collection is non-null.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    Convert.Address.AbbrCollection = DataV52.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    Convert.Address.GroupAbbrCollection = DataV52.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    Convert.Address.ProgramKeyCollection = DataV52.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            //ユーザ認証情報変換
            if (_DeviceData.Authentication != null)
            {
                // Authentication is created only inside this branch, so when the source
                // Authentication is null this method assigns nothing to it.
                Convert.Authentication = new CAuthentication();

                bool bConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect;
                // AuthSetting is converted whenever Authentication exists, with no null check of
                // its own, and the converter receives the BulkFunctionConvertUserSelect option
                // flag.
                Convert.Authentication.AuthSetting = UA52.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref authSetting, bConvertUserSelect);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Users get both the app options and the monochrome flag, while tracks get
                    // only the monochrome flag.
                    Convert.Authentication.UserCollection = UA52.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    Convert.Authentication.TrackCollection = UA52.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }

            return Convert;

        }
    }
}
