/*
 * Converts device records from V79 data objects into new V42 data objects. DeviceToV42 copies six
 * identity fields one to one. DataDataToV42 builds a fresh device-data object and hands each
 * source part that is present to a per-type converter in the V79toV42 namespace: address entries,
 * group addresses, program keys, the auth setting, users and tracks. The CAppOption argument feeds
 * the auth-setting converter its bulk-user-select flag and is passed whole to the user converter.
 * No state is kept between calls, so each call returns objects built only from its arguments.
 */
using System;
using System.Text;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV42
{
    public class CConvertDevice
    {
        /// <summary>
        /// デバイス情報を設定する
        /// </summary>
        /// <param name="_Device"></param>
        public static DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
            DeviceToV42(DRADEVIO.bt.psa.v4.DataObjectV79.CDevice _Device)
        {
            // The source is only read and the result is always a new object. A null _Device throws
            // NullReferenceException on the first property read.
            DRADEVIO.bt.psa.v4.DataObjectV42.CDevice destDevice = new DRADEVIO.bt.psa.v4.DataObjectV42.CDevice();
            destDevice.FWVersion = _Device.FWVersion;
            destDevice.HostAddress = _Device.HostAddress;
            destDevice.MacAddress = _Device.MacAddress;
            destDevice.ModelName = _Device.ModelName;
            destDevice.SysName = _Device.SysName;
            destDevice.SysObjectId = _Device.SysObjectId;
            return destDevice;

        }

        /// <summary>
        /// デバイス情報を設定する
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <param name="_AppOption"></param>
        public static DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData
            DataDataToV42(DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData _DeviceData, CAppOption _AppOption)
        {
            // Each V42 part is filled only from the matching V79 part; parts that are not
            // converted keep whatever the V42 constructor gives them.
            DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData destDeviceData = new DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData();

            // Address
            destDeviceData.Address = new DRADEVIO.bt.psa.v4.DataObjectV42.Device.CAddress();
            // The Address container above is created even when the source has none, so callers
            // always get a non-null Address. A missing source sub-collection is skipped, so the
            // matching target collection keeps its constructed value.
            if (_DeviceData.Address != null)
            {
                // アドレス
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    destDeviceData.Address.AbbrCollection = UnityToUnity.V79toV42.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);

                }
                // グループアドレス
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    destDeviceData.Address.GroupAbbrCollection = UnityToUnity.V79toV42.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                // プログラムキー
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    destDeviceData.Address.ProgramKeyCollection = UnityToUnity.V79toV42.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // Authentication
            if (_DeviceData.Authentication != null)
            {
                // auth starts null and is passed by ref, so the converter gets no existing target
                // to fill in; only its return value is stored in AuthSetting.
                DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting auth = null;
                destDeviceData.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV42.Device.CAuthentication();
                // _AppOption is read only inside this branch, so a null option fails only when the
                // source has Authentication.
                bool bulkUserSelect = _AppOption.BulkFunctionConvertUserSelect;
                destDeviceData.Authentication.AuthSetting = UnityToUnity.V79toV42.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref auth, bulkUserSelect);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    destDeviceData.Authentication.UserCollection = UnityToUnity.V79toV42.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    destDeviceData.Authentication.TrackCollection = UnityToUnity.V79toV42.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                }

            }
            // When the source has no Authentication, no empty container is created, unlike
            // Address, so the result's Authentication is whatever the V42 constructor set.
            return destDeviceData;
        }
    }
}
