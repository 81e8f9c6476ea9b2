/*
 * Converts a V62 device record and its bulk-extracted device data into fresh V719 objects. Nothing
 * in the V62 source is modified. DevicetoV719 copies the identity fields directly. DataDatatoV719
 * builds the V719 address and authentication sections. It hands each source collection that is not
 * null to the matching V62toV719 Address or UserAuth converter. The application option and the
 * monochrome flag pass only to the authentication converters. Collections that are null in the
 * source are skipped, and the V719 object keeps whatever its constructor gives them.
 */
using System;
using System.Text;

// v62
using DataObjectV62=DRADEVIO.bt.psa.v4.DataObjectV62;

using DataConvertV62toV719Address=DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V62toV719.Address;
using DataConvertV62toV719UserAuth=DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V62toV719.UserAuth;

using Plugin=DRADEVIO.bt.psa.v2.Plugin;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V62toV719
{
    /// <summary>設定ファイルドメイン情報変換</summary>
    public class CConvertDevice
    {
        /// <summary>設定ファイルドメインの変換</summary>
        /// <param name="_Device">変換対象ドメイン情報</param>
        /// <returns>変換後のドメイン情報</returns>
        public static DataObjectV719.CDevice DevicetoV719(DataObjectV62.CDevice _Device)
        {
            // Copies only the six identity fields (firmware, host, MAC, model, system name and
            // object ID); the V719 object supplies everything else.
            DataObjectV719.CDevice _DeviceV719 = new DataObjectV719.CDevice();

            _DeviceV719.FWVersion = _Device.FWVersion;
            _DeviceV719.HostAddress = _Device.HostAddress;
            _DeviceV719.MacAddress = _Device.MacAddress;
            _DeviceV719.ModelName = _Device.ModelName;
            _DeviceV719.SysName = _Device.SysName;
            _DeviceV719.SysObjectId = _Device.SysObjectId;


            return _DeviceV719;
        }

        /// <summary>バルク抽出設定情報の変換</summary>
        /// <param name="_DeviceData">変換対象上位ツール情報</param>
        /// <param name="_AppOption">変換対象アプリケーションオプション</param>
        /// <returns>変換後の上位ツール情報</returns>
        public static DataObjectV719.Device.CDeviceData DataDatatoV719(DataObjectV62.Device.CDeviceData _DeviceData, Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome)
        {   
            // The source's Address and Authentication members are read below, so _DeviceData must
            // not be null.
            DataObjectV719.Device.CDeviceData _DeviceDataV719 = new DataObjectV719.Device.CDeviceData();

            // アドレス情報関連
            _DeviceDataV719.Address = new DataObjectV719.Device.CAddress();
            // The V719 Address object is created before this check, so a source without address
            // data still yields an empty CAddress. Authentication, by contrast, is assigned only
            // when the source has it.
            if (null != _DeviceData.Address)
            {
                if (null != _DeviceData.Address.AbbrCollection)
                {
                    _DeviceDataV719.Address.AbbrCollection = DataConvertV62toV719Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (null != _DeviceData.Address.GroupAbbrCollection)
                {
                    _DeviceDataV719.Address.GroupAbbrCollection = DataConvertV62toV719Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (null != _DeviceData.Address.ProgramKeyCollection)
                {
                    _DeviceDataV719.Address.ProgramKeyCollection = DataConvertV62toV719Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            // 認証情報関連
            if (null != _DeviceData.Authentication)
            {
                // Passed by ref as null so the converter can create the target; the method's
                // return value is what gets stored in AuthSetting.
                DataObjectV719.Device.UserAuth.CAuthSetting _AuthSettingV719 = null;

                _DeviceDataV719.Authentication = new DataObjectV719.Device.CAuthentication();
                // AppOptionBulkFunctionConvertUserSelectの値に合わせてデータを操作する
                bool _IsAbsolute = _AppOption.BulkFunctionConvertUserSelect;
                // The bulk-conversion user-selection option decides how the auth setting is
                // mapped, so _AppOption must be non-null whenever the source carries
                // authentication data.
                _DeviceDataV719.Authentication.AuthSetting = DataConvertV62toV719UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _AuthSettingV719, _IsAbsolute);
                if (null != _DeviceData.Authentication.UserCollection)
                {
                    // The same option object and IsMonochrome flag go to the user converter, while
                    // the track converter below receives only IsMonochrome.
                    _DeviceDataV719.Authentication.UserCollection = DataConvertV62toV719UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }
                if (null != _DeviceData.Authentication.TrackCollection)
                {
                    _DeviceDataV719.Authentication.TrackCollection = DataConvertV62toV719UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }

            return _DeviceDataV719;
        }

    }
}
