/*
 * Builds V515s device objects from V79 ones. DevicetoV515s copies six identifying values of the
 * device. DataDatatoV515s assembles the device data by handing each address and authentication
 * part to its converter from the V515s address and user-authentication namespaces. Parts missing
 * in the source stay unset in the result, except that an empty Address container is always
 * created.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV515s.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV515s.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV515s
{
    /// <summary>
    /// 本体機器情報V515sクラス変換Static クラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// 本体機器情報クラスをV515sに変換
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV515s.CDevice DevicetoV515s(
            DataObjectV79.CDevice _Device)
        {

            DRADEVIO.bt.psa.v4.DataObjectV515s.CDevice cV515sDevice =
                new DataObjectV515s.CDevice();

            cV515sDevice.FWVersion = _Device.FWVersion;
            cV515sDevice.HostAddress = _Device.HostAddress;
            cV515sDevice.MacAddress = _Device.MacAddress;
            cV515sDevice.ModelName = _Device.ModelName;
            cV515sDevice.SysName = _Device.SysName;
            cV515sDevice.SysObjectId = _Device.SysObjectId;

            return cV515sDevice;
        }

        /// <summary>
        /// 本機番号情報クラスをV515sに変換
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV515s.Device.CDeviceData DataDatatoV515s(
            DataObjectV79.Device.CDeviceData _DeviceData,
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption)
        {


            DRADEVIO.bt.psa.v4.DataObjectV515s.Device.CDeviceData cV51DeviceData =
                new DataObjectV515s.Device.CDeviceData();

            // The Address container is created even when the source has none, so callers always
            // get a non-null Address; each of its collections stays null when the matching source
            // collection is absent.
            cV51DeviceData.Address = new DataObjectV515s.Device.CAddress();

            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    cV51DeviceData.Address.AbbrCollection =
                        CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);

                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    cV51DeviceData.Address.GroupAbbrCollection =
                        CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    cV51DeviceData.Address.ProgramKeyCollection =
                        CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }


            // Authentication, unlike Address, is created only when the source has it and stays
            // null otherwise.
            if (_DeviceData.Authentication != null)
            {
                // oAuthSetting is passed by ref as null, so no existing setting object is offered
                // to ConvertItem for updating.
                DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CAuthSetting oAuthSetting = null;

                 cV51DeviceData.Authentication =
                    new DataObjectV515s.Device.CAuthentication();

                 // The BulkFunctionConvertUserSelect option goes to the setting conversion as a
                 // flag, while the user conversion below receives the whole option object.
                 bool blnIsClientOK = _AppOption.BulkFunctionConvertUserSelect;

                cV51DeviceData.Authentication.AuthSetting =
                             CAuthSetting.ConvertItem( _DeviceData.Authentication.AuthSetting, ref oAuthSetting,blnIsClientOK);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    cV51DeviceData.Authentication.UserCollection =
                        CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    cV51DeviceData.Authentication.TrackCollection =
                        CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                }
            }

            return cV51DeviceData;
        }
    }
}
