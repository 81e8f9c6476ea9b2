/*
 * Builds converted device objects for the V716 data model. One method copies the common identity
 * fields of a device into a fresh object. The other assembles V716 device-specific data from a V62
 * source by handing each present sub-collection to its own converter. The address book section is
 * always created, while the authentication section exists only when the source has one. Within
 * that section, the application options and the monochrome flag steer the user and track
 * conversions.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V62toV716.Address;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V62toV716.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V62toV716
{
    /// <summary>
    /// リスト変換が必要な装置共通情報の変換用クラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// 装置共通情報のConvert用
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.CDevice DevicetoV716(DRADEVIO.bt.psa.v4.DataObjectV716.CDevice _Device)
        {
            // Both the source and the result are the V716 type, so this is a field-by-field copy
            // into a new instance. Only these six values are carried over, and the source object
            // itself is left unchanged.
            DRADEVIO.bt.psa.v4.DataObjectV716.CDevice retData = new DataObjectV716.CDevice();
            retData.FWVersion = _Device.FWVersion;
            retData.HostAddress = _Device.HostAddress;
            retData.MacAddress = _Device.MacAddress;
            retData.ModelName = _Device.ModelName;
            retData.SysName = _Device.SysName;
            retData.SysObjectId = _Device.SysObjectId;

            return retData;
        }

        /// <summary>
        /// 装置固有データのConvert用
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.CDeviceData DataDatatoV716(DRADEVIO.bt.psa.v4.DataObjectV62.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome)
        {
            DataObjectV716.Device.CDeviceData retData = new DataObjectV716.Device.CDeviceData();
            // The address container is created even when the source has no address data, so
            // callers always get a non-null Address. A collection whose source is null is not
            // assigned and keeps whatever the new container holds.
            retData.Address = new DataObjectV716.Device.CAddress();

            #region アドレス帳
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    retData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V62toV716.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    retData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V62toV716.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    retData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V62toV716.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            #endregion

            #region 認証デバイス
            if (_DeviceData.Authentication != null)
            {
                // Receives the converter's ref output, but it is not read again in this method;
                // only the returned value is stored.
                DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CAuthSetting authSetting = null;

                retData.Authentication = new DataObjectV716.Device.CAuthentication();
                // _AppOption is dereferenced only inside this branch, so it is needed only when
                // the source carries authentication data.
                Boolean isConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect;
                retData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V62toV716.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref authSetting, isConvertUserSelect);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    retData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V62toV716.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    retData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V62toV716.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            #endregion

            return retData;
        }
    }
}
