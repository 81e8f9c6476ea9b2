/*
 * Converts V79 device objects into their V67 counterparts. DevicetoV67 copies six identity fields
 * into a new V67 device. DataDatatoV67 builds V67 device data by passing each present part of the
 * V79 address book and authentication data to the per-type converters in the V67 target namespace.
 * Source parts that are null are skipped rather than converted. The application options and the
 * colour-machine flag are passed on to the user and track converters.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using KOBAPS = DRADEVIO.bt.psa.v4.DataObjectV79;
using KOBD = DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using VOB = DRADEVIO.bt.psa.v4.DataObjectV67;
using VOBD = DRADEVIO.bt.psa.v4.DataObjectV67.Device;
using VOBDU = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV67
{
    /// <summary>
    /// 機器情報をV79→V67の形で変換する為のクラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// 機器情報をV79→V67の形に変換するコード
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static VOB.CDevice
            DevicetoV67(KOBAPS.CDevice _Device)
        {
            // This is a field-for-field copy: V67 properties not listed keep whatever the V67
            // constructor gives them. A null _Device throws NullReferenceException here.
            VOB.CDevice dest =
                new VOB.CDevice()
                {
                    FWVersion = _Device.FWVersion
                    , HostAddress = _Device.HostAddress
                    , MacAddress = _Device.MacAddress
                    , ModelName = _Device.ModelName
                    , SysName = _Device.SysName
                    , SysObjectId = _Device.SysObjectId
                };
            return dest;
        }

        /// <summary>
        /// 機器情報をV79→V67の形に変換するコード
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <param name="_AppOption"></param>
        /// <param name="IsMonochrome">カラー機判定</param>
        /// <returns></returns>
        public static VOBD.CDeviceData
            DataDatatoV67(
                KOBD.CDeviceData _DeviceData,
                CAppOption _AppOption,
                Boolean IsMonochrome)
        {
            VOBD.CDeviceData dest = new VOBD.CDeviceData();
            // アドレス帳処理
            dest.Address = new VOBD.CAddress();
            // The address container is created before this check, so the result always has an
            // Address even when the source has none. Only the three collections inside it depend
            // on the source being present.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    dest.Address.AbbrCollection =
                        UnityToUnity.V79toV67.Address.CAbbr
                        .CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    dest.Address.GroupAbbrCollection =
                        UnityToUnity.V79toV67.Address.CGroupAbbr
                        .Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    dest.Address.ProgramKeyCollection =
                        UnityToUnity.V79toV67.Address.CProgramKey
                        .Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            // 認証処理
            if (_DeviceData.Authentication != null)
            {
                // This holder is passed by reference to ConvertItem and starts as null. It is not
                // read after the call, so only the returned value is kept.
                VOBDU.CAuthSetting Dummy61 = null;
                // Unlike Address, the Authentication object is created only when the source has
                // one; otherwise dest keeps the value it had after construction.
                dest.Authentication = new VOBD.CAuthentication();
                // The user's bulk-conversion choice from the options is passed as the last
                // argument to the auth-setting conversion.
                bool IsBulkSetting = _AppOption.BulkFunctionConvertUserSelect;

                dest.Authentication.AuthSetting =
                    UnityToUnity.V79toV67.UserAuth.CAuthSetting
                        .ConvertItem(
                        _DeviceData.Authentication.AuthSetting,
                        ref Dummy61,
                        IsBulkSetting);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    dest.Authentication.UserCollection =
                        UnityToUnity.V79toV67.UserAuth.CUser
                                .CreateCollection(
                                    _DeviceData.Authentication.UserCollection,
                                    _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // Tracks are the only part that also receives IsMonochrome, the colour-machine
                    // flag.
                    dest.Authentication.TrackCollection =
                        UnityToUnity.V79toV67.UserAuth.CTrack
                                .CreateCollection(
                                    _DeviceData.Authentication.TrackCollection,
                                    _AppOption,
                                    IsMonochrome);
                }
            }
            return dest;
        }
    }
}
