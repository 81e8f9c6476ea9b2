/*
 * Converts a Ver.7.9 device description and its device data into the Ver.4.1 object model.
 * DeviceToV41 copies six identification fields one to one. DataDataToV41 builds a new Ver.4.1
 * device data object and passes each source sub-collection to the matching V79toV41 converter,
 * skipping any part that is null in the source. The application options are only read in the
 * authentication step.
 */
using System;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV41
{
    public class CConvertDevice
    {

        /// <summary>
        /// Ver.4.1本体情報クラスへ変換します
        /// </summary>
        /// <param name="_Device">変換元のVer.7.9バージョンの本体情報クラス</param>
        /// <returns>変換後のVer.4.1バージョンの本体情報クラス</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV41.CDevice
            DeviceToV41(DRADEVIO.bt.psa.v4.DataObjectV79.CDevice _Device)
        {
            DRADEVIO.bt.psa.v4.DataObjectV41.CDevice _v41Dev = new DRADEVIO.bt.psa.v4.DataObjectV41.CDevice();

            // Only these six properties are carried over; every other property of the result keeps
            // the value it has after construction.
            _v41Dev.FWVersion = _Device.FWVersion;
            _v41Dev.HostAddress = _Device.HostAddress;
            _v41Dev.MacAddress = _Device.MacAddress;
            _v41Dev.ModelName = _Device.ModelName;
            _v41Dev.SysName = _Device.SysName;
            _v41Dev.SysObjectId = _Device.SysObjectId;

            return _v41Dev;
        }

        /// <summary>
        /// Ver.4.1デバイスデータクラスへ変換します。
        /// </summary>
        /// <param name="_DeviceData">変換元Ver.7.9のデバイスデータクラス</param>
        /// <returns>変換後Ver.4.1のデバイスデータクラス</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData
                DataDataToV41(DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData _DeviceData,
                DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption)
        {
            DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData _v41Dev = new DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData();


            // The address part is always created, so the result has a non-null Address even when
            // the source has none. Its three collections are only assigned when the matching
            // source collection exists; otherwise they keep the defaults of the new CAddress.
            _v41Dev.Address = new DataObjectV41.Device.CAddress();

            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _v41Dev.Address.AbbrCollection = DataConvertV79.UnityToUnity.V79toV41.Address.CAbbr.CreateCollection(
                            _DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _v41Dev.Address.GroupAbbrCollection = DataConvertV79.UnityToUnity.V79toV41.Address.CGroupAbbr.Convert(
                            _DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _v41Dev.Address.ProgramKeyCollection = DataConvertV79.UnityToUnity.V79toV41.Address.CProgramKey.Convert(
                            _DeviceData.Address.ProgramKeyCollection);
                }
            }

            // Authentication is only created when the source has it. When the source
            // Authentication is null, the result's Authentication is left as constructed and
            // _AppOption is not read at all.
            if (_DeviceData.Authentication != null)
            {
                // This is handed to ConvertItem by reference starting as null; the converted
                // setting stored in the result is taken from the return value.
                DataObjectV41.Device.UserAuth.CAuthSetting _v41AuthSetting = null;

                _v41Dev.Authentication = new DataObjectV41.Device.CAuthentication();

                // The bulk-conversion user selection option decides, through this flag, how
                // ConvertItem treats user codes. The same options object also goes to the user
                // collection converter below.
                bool bChangeUserCode = _AppOption.BulkFunctionConvertUserSelect;
                _v41Dev.Authentication.AuthSetting =
                        DataConvertV79.UnityToUnity.V79toV41.UserAuth.CAuthSetting.ConvertItem(
                        _DeviceData.Authentication.AuthSetting, ref _v41AuthSetting, bChangeUserCode);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    _v41Dev.Authentication.UserCollection =
                            DataConvertV79.UnityToUnity.V79toV41.UserAuth.CUser.CreateCollection(
                            _DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _v41Dev.Authentication.TrackCollection =
                            DataConvertV79.UnityToUnity.V79toV41.UserAuth.CTrack.CreateCollection(
                            _DeviceData.Authentication.TrackCollection);
                }
            }

            return _v41Dev;
        }
    }
}
