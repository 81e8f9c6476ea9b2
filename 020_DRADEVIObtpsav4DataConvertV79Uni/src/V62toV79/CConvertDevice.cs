/*
 * Builds V79 device objects. DevicetoV79 copies six identity fields of a device into a new
 * instance. DataDatatoV79 turns V62 device data into V79 device data by passing each
 * sub-collection to its own converter. The address book, group address book and program key
 * collections are converted only when they exist in the source. The authentication part is
 * converted only when the source has one, and the application option and the monochrome flag are
 * passed through to its converters.
 */
using System;
using System.Text;

using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V62toV79.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V62toV79.Common;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V62toV79.UserAuth;



namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V62toV79
{
    public class CConvertDevice
    {
        /// <summary>
        /// CDeviceをV79にコンバートをする
        /// </summary>
        /// <param name="_Device">コンバート元データ</param>
        /// <returns>コンバート後データ</returns>
        public static DataObjectV79.CDevice DevicetoV79(DataObjectV79.CDevice _Device)
        {
            // The result is a new object and the source is only read. A null source throws on the
            // first property access.
            DataObjectV79.CDevice _ReturnData
                 = new DataObjectV79.CDevice()
                 {
                    FWVersion = _Device.FWVersion,
                    HostAddress = _Device.HostAddress,
                    MacAddress = _Device.MacAddress,
                    ModelName = _Device.ModelName,
                    SysName = _Device.SysName,
                    SysObjectId = _Device.SysObjectId
                 };

            return _ReturnData;
        }

        /// <summary>
        /// CDeviceDataをV79にコンバートをする
        /// </summary>
        /// <param name="_DeviceData">コンバート元データ</param>
        /// <returns>コンバート後データ</returns>
        public static DataObjectV79.Device.CDeviceData DataDatatoV79(DataObjectV62.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, Boolean IsMonochrome)
        {
            DataObjectV79.Device.CDeviceData _ReturnData
                = new DataObjectV79.Device.CDeviceData();

            // The address container is always created, so callers get a non-null Address even when
            // the source has none. Any collection missing from the source is left as the new
            // CAddress sets it.
            _ReturnData.Address = new DataObjectV79.Device.CAddress();
            if (null != _DeviceData.Address)
            {
                if (null != _DeviceData.Address.AbbrCollection)
                {
                    //アドレス帳
                    _ReturnData.Address.AbbrCollection
                        = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (null != _DeviceData.Address.GroupAbbrCollection)
                {
                    //グループアドレス帳
                    _ReturnData.Address.GroupAbbrCollection
                        = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (null != _DeviceData.Address.ProgramKeyCollection)
                {
                    //プログラムキー
                    _ReturnData.Address.ProgramKeyCollection
                        = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // Authentication is created only when the source has it. Otherwise the result keeps
            // whatever the new CDeviceData holds for it.
            if (null != _DeviceData.Authentication)
            {
                _ReturnData.Authentication = new DataObjectV79.Device.CAuthentication();

                // This local only serves as the ref slot for ConvertItem. Its value is not read
                // afterwards.
                DataObjectV79.Device.UserAuth.CAuthSetting _DataObjectV79_Device_UserAuth_CAuthSetting = null;

                // The bulk-function user-select option decides how ConvertItem maps the auth
                // setting. _AppOption must be non-null whenever the source has authentication
                // data.
                Boolean bRet = _AppOption.BulkFunctionConvertUserSelect;
                _ReturnData.Authentication.AuthSetting
                    = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _DataObjectV79_Device_UserAuth_CAuthSetting, bRet);

                // Users receive both the full application option and IsMonochrome. Tracks below
                // receive only IsMonochrome.
                if (null != _DeviceData.Authentication.UserCollection)
                {
                    //ユーザー情報
                    _ReturnData.Authentication.UserCollection
                        = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }

                if (null != _DeviceData.Authentication.TrackCollection)
                {
                    //部門管理設定
                    _ReturnData.Authentication.TrackCollection
                        = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }


            return _ReturnData;
        }
    }
}
