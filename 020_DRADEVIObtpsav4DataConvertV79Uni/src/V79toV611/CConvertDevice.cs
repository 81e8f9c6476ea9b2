/*
 * Builds the newer-format device objects from the older-format ones. DevicetoV611 copies six
 * identity fields of a device into a new object. DataDatatoV611 assembles the device data by
 * handing each source section to its own converter: the three address lists go to the Address
 * converters, and the authentication parts go to the UserAuth converters. The application options
 * and the monochrome flag are only passed through to those converters. A section missing from the
 * source keeps the new object's default, except that an address container is always created.
 */
using System;
using System.Text;
using Impl = DRADEVIO.bt.psa.v4.DataObjectV611;
using Dev = DRADEVIO.bt.psa.v4.DataObjectV611.Device;
using Dev2 = DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using InterfaceDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV611
{
    /// <summary>
    /// オンライン移行(Ver7.9以下) -> PlugIn4.0.0 以降のデータ変換クラス
    /// </summary>
    public class CConvertDevice
    {

        /// <summary>
        /// CDevice変換
        /// </summary>
        /// <param name="_Device">オンライン移行formatバージョン7.9以前のCDevice</param>
        /// <returns>新配備PlugInV3.4以降のCDevice</returns>
        public static Impl.CDevice DevicetoV611( DataObjectV79.CDevice _Device )
        {
            // Only these six properties are carried over; every other property of the new device
            // keeps the value the new object starts with.
            return new Impl.CDevice()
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
        /// CDeviceData変換
        /// </summary>
        /// <param name="_DeviceData">オンライン移行formatバージョン7.9以前のCDeviceData</param>
        /// <param name="_AppOption">アプリケーションオプション情報</param>
        /// <returns>新配備PlugInV3.4以降のCDeviceData</returns>
        public static Impl.Device.CDeviceData DataDatatoV611( Dev2.CDeviceData _DeviceData, InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome)
        {
            Impl.Device.CDeviceData retDeviceData = new Impl.Device.CDeviceData();

            // アドレス
            retDeviceData.Address = new Impl.Device.CAddress();
            // The address container above is created even when the source has none, so the result
            // always has an Address. Each of the three lists is converted only when the source
            // holds it; otherwise the new container's default stays.
            if ( _DeviceData.Address != null )
            {
                // 宛先情報---------------
                if ( _DeviceData.Address.AbbrCollection != null )
                {
                    retDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection( _DeviceData.Address.AbbrCollection );
                }

                // グループ宛先情報--------
                if ( _DeviceData.Address.GroupAbbrCollection != null )
                {
                    retDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert( _DeviceData.Address.GroupAbbrCollection );
                }

                // プログラムキー情報------
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    retDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert( _DeviceData.Address.ProgramKeyCollection );
                }
            }

            // ユーザ認証情報---------------
            if ( _DeviceData.Authentication != null )
            {
                // 認証情報モデル---
                Dev.UserAuth.CAuthSetting destSetting = null;

                retDeviceData.Authentication = new Impl.Device.CAuthentication();

                // _AppOption is read whenever the source has Authentication, so it must be
                // non-null in that case. This option value is passed on unchanged as the last
                // argument of the auth setting conversion.
                bool isUseAddLocalGroup = _AppOption.BulkFunctionConvertUserSelect;

                // AuthSetting is converted even when the source AuthSetting is null, unlike the
                // two collections below. destSetting starts as null and is given by reference, and
                // the converter's return value becomes the result's AuthSetting.
                retDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(
                    _DeviceData.Authentication.AuthSetting,
                    ref destSetting,
                    isUseAddLocalGroup );

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // ユーザ情報コレクション---
                    retDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(
                        _DeviceData.Authentication.UserCollection,
                        _AppOption );
                }

                // アカウントトラックユーザ情報コレクション---
                if ( _DeviceData.Authentication.TrackCollection != null )
                {
                    // IsMonochrome reaches only the track conversion; the user list conversion
                    // receives the options alone.
                    retDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(
                        _DeviceData.Authentication.TrackCollection,
                        _AppOption,
                        IsMonochrome );
                }
            }
            return retDeviceData;
        }

    }   //public class CConvertDevice{}

}
