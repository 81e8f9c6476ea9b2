/*
 * Builds V716 device data from a V65 device-data object by handing each address and
 * user-authentication collection to the converter for that collection. The application options and
 * the monochrome flag are passed down to the authentication converters. The address container is
 * always created, while the authentication container is created only when the source has one. A
 * separate method copies six identification fields of a V716 device record into a new V716 record.
 */
using DRADEVIO.bt.psa.v4.DataObjectV716;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common;
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V65toV716.Address;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V65toV716.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V65toV716
{
    public class CConvertDevice
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV716.CDevice DevicetoV716(DRADEVIO.bt.psa.v4.DataObjectV716.CDevice _Device)
        {
            return new DRADEVIO.bt.psa.v4.DataObjectV716.CDevice
            {

                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId,

            };

        }
        /// <summary>
        /// 変換処理 - CDeviceDataクラス本体
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.CDeviceData DataDatatoV716(DRADEVIO.bt.psa.v4.DataObjectV65.Device.CDeviceData _DeviceData,CAppOption _AppOption, bool IsMonochrome)
        {
            //デバイスデータクラスをV716に
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.CDeviceData toV716DeviceData = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.CDeviceData();

            #region ◆アドレス関連データのコピー

            // Created even when the source has no address data, so the result always carries an
            // address container. Each collection inside it stays at its default when its source
            // collection is null.
            toV716DeviceData.Address = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.CAddress();
            //アドレス帳
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {

                    toV716DeviceData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                //アドレス帳グループ
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    toV716DeviceData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);

                }
                //コードダイヤル
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    toV716DeviceData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);

                }

            }


            #endregion

            #region ◆ユーザ認証関連データのコピー
            if (_DeviceData.Authentication != null)
            {
                // Passed by reference to ConvertItem, but its value after the call is not read
                // here; only the returned setting is stored.
                DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CAuthSetting toV716AuthSetting = null;

                // Created only inside this branch, so a source without authentication leaves the
                // result's Authentication at its default.
                toV716DeviceData.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.CAuthentication();

                // The application option BulkFunctionConvertUserSelect is handed to the setting
                // converter as its user-code forced-print flag.
                bool bnUserCodeForcedPrint = _AppOption.BulkFunctionConvertUserSelect;
                toV716DeviceData.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref toV716AuthSetting, bnUserCodeForcedPrint);

                //ユーザ情報
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Only the user converter receives the full application options; the track
                    // converter below receives the monochrome flag alone.
                    toV716DeviceData.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }

                //部門情報
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    toV716DeviceData.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection,IsMonochrome);
                }

            }
            #endregion

            //取得したユーティリティの情報を返却する。
            return toV716DeviceData;
        }
    }
}
